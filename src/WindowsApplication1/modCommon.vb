' Holds state and helpers shared across the application: the current user name and plan type as
' public fields, fixed count limits, a grow-by-one string array append, and an HTTP request
' helper. The HTTP helper returns either the response body or an error string and does not throw,
' so callers must inspect the returned text.
Imports System.Net
Imports System.IO
Imports System.Text
Imports Mono.Data.Sqlite
Imports System.Data.SqlClient
Imports System.Data

Namespace WindowsApplication1
Module modCommon
    Public sUserName As String
    Public sPlanType As String
    Public Const ADMIN_PLANTYPE As String = "Trial-Off"
    Public Const ADMIN_TRIAL_USERNAME As String = "kmtrial"
    Public Const ADMIN_COUNTRY_MAXCOUNT As Long = 5
    Public Const ADMIN_CATEGORY_MAXCOUNT As Long = 5
    Public Const ADMIN_KEYWORD_MAXCOUNT As Long = 20
    Public Const ADMIN_URL_MAXCOUNT As Long = 500
    ''' <summary>
    ''' Reallocates one slot larger on every call, so n appends copy O(n²) elements; a Nothing array
    ''' becomes one element, e.g. Nothing plus "a" gives {"a"}.
    ''' </summary>
    Public Sub Array_Add(ByRef asArray As String(), ByVal sValue As String)
        Dim i As Long
        If asArray Is Nothing Then
            i = 1
        Else
            i = asArray.Length + 1
        End If
        ReDim Preserve asArray(i - 1)
        asArray(i - 1) = sValue
    End Sub
    Public Sub Array_Clear(ByRef asArray As String())
        asArray = Nothing
    End Sub
    Public Function Login_Process_Request(ByVal URL As String, ByVal method As String, ByVal POSTdata As String) As String
        Dim myWebRequest As HttpWebRequest
        Dim myWebResponse As HttpWebResponse
        Dim myHttpWebRequestPostStream As Stream
        Dim myStreamReader As StreamReader
        Dim strTemp As String = ""
        Dim isOk As Boolean
        Dim myASCIIEncoding As ASCIIEncoding
        Dim byte1 As Byte()
        Try
            myWebRequest = HttpWebRequest.Create(URL)
            myWebRequest.UserAgent = ""
            myWebRequest.AllowAutoRedirect = True
            myWebRequest.Accept = ""
            myWebRequest.Timeout = 60000
            myWebRequest.Method = method
            ' Any method other than "GET" sends POSTdata as an ASCII form body, where non-ASCII
            ' characters become '?'.
            If myWebRequest.Method = "GET" Then
            Else
                myWebRequest.ContentType = "application/x-www-form-urlencoded"
                myASCIIEncoding = New ASCIIEncoding
                byte1 = myASCIIEncoding.GetBytes(POSTdata)
                ' ContentLength must be set before GetRequestStream is opened.
                myWebRequest.ContentLength = byte1.Length
                myHttpWebRequestPostStream = myWebRequest.GetRequestStream
                myHttpWebRequestPostStream.Write(byte1, 0, byte1.Length)
                myHttpWebRequestPostStream.Close()
            End If
            myWebResponse = myWebRequest.GetResponse
            ' A non-OK status that does not throw, such as 204, yields an empty string; 4xx and
            ' 5xx responses throw and reach the Catch.
            isOk = (myWebResponse.StatusCode = HttpStatusCode.OK)
            If isOk Then
                myStreamReader = New StreamReader(myWebResponse.GetResponseStream)
                strTemp = myStreamReader.ReadToEnd()
            End If
            myWebResponse.Close()
        Catch ex As Exception
            ' Every failure, whatever its cause, is reported with this same prefix.
            strTemp = "Session-Timeout - " & ex.Message
        End Try
        Return strTemp
    End Function
End Module
End Namespace
