Namespace WindowsApplication1
Public Class Common

    Public Const POS As Integer = 1
    Public Const NEG As Integer = 0

    Public Function Common_ConvertDate2MySqlDate(ByVal oDate As Date, ByVal sMode As String) As String
        Dim sDate As String = ""
        Dim dHour As Integer

        sDate = sDate & oDate.Year
        sDate = sDate & "-"

        ' Month and day are zero-padded to two digits.
        If oDate.Month < 10 Then
            sDate = sDate & "0" & oDate.Month
        Else
            sDate = sDate & oDate.Month
        End If

        sDate = sDate & "-"

        If oDate.Day < 10 Then
            sDate = sDate & "0" & oDate.Day
        Else
            sDate = sDate & oDate.Day
        End If

        ' A mode other than "1" or "0" leaves the hour at 0, the same as POS. NEG is the end of the
        ' day, as hour 24 is no valid time.
        If sMode = CStr(POS) Then
            dHour = 0
        ElseIf sMode = CStr(NEG) Then
            Return sDate & " 23:59:59"
        End If

        Common_ConvertDate2MySqlDate = sDate & " " & dHour & ":00:00"
    End Function

    Public Function Common_DataTypeRequireQuote(ByVal sDt As String) As Boolean

        ' Comparison is case-sensitive, so "TINYTEXT" returns False.
        If sDt = "string" Then
            Common_DataTypeRequireQuote = True
        ElseIf sDt = "tinytext" Then
            Return True
        Else
            Return False
        End If

    End Function

    Public Function Common_FormatStringInQuote(ByVal sValue As String) As String
        Dim sRet
        ' Backslashes and single quotes are both doubled, so O'Brien becomes 'O''Brien'.
        sRet = "'" & Replace(Replace(sValue, "\", "\\"), "'", "''") & "'"
        Return sRet
    End Function

    Public Shared Function CompareStrings(ByVal v As String, ByVal w As String, ByVal x As Boolean, ByVal y As Integer, ByVal z As Integer) As Integer
        ' 0 when equal; x turns on case-insensitive comparison.
        Return String.Compare(v, w, x)
    End Function

    Public Shared Sub NavigateTo(Of T0 As WebBrowser, T1 As Class)(ByVal v As T0, ByVal w As T1, ByVal x As Integer, ByVal y As Integer)
        v.Navigate(DirectCast(CObj(w), String))
    End Sub

    Public Shared Function ReplaceText(Of T0 As Class, T1 As Class, T2 As Class)(ByVal v As T0, ByVal w As T1, ByVal x As T2, ByVal y As Integer, ByVal z As Integer) As String
        ' In v, every x is replaced with w.
        Return Replace(DirectCast(CObj(v), String), DirectCast(CObj(x), String), DirectCast(CObj(w), String))
    End Function

    Public Shared Function LongToString(ByVal v As Long, ByVal w As Char, ByVal x As Integer) As String
        Return CStr(v)
    End Function

    Public Shared Function UriToString(Of T0 As Uri)(ByVal v As T0, ByVal w As Integer, ByVal x As Char) As String
        Return v.ToString()
    End Function

    Public Shared Function StartProcess(Of T0 As Class)(ByVal v As T0, ByVal w As Integer, ByVal x As Integer) As Process
        Return Process.Start(DirectCast(CObj(v), String))
    End Function

    Public Shared Function GetStringLength(Of T0 As Class)(ByVal v As T0, ByVal w As Char, ByVal x As Char) As Integer
        Return DirectCast(CObj(v), String).Length
    End Function

    Public Shared Function GetLinks(Of T0)(ByVal v As T0, ByVal w As Char, ByVal x As Char) As HtmlElementCollection
        Return DirectCast(CObj(v), HtmlDocument).Links
    End Function

    Public Shared Function GetRows(Of T0 As DataTable)(ByVal v As T0, ByVal w As Char, ByVal x As Integer) As DataRowCollection
        Return v.Rows
    End Function

    Public Shared Function GetCells(Of T0 As DataGridViewRow)(ByVal v As T0, ByVal w As Integer, ByVal x As Char) As DataGridViewCellCollection
        Return v.Cells
    End Function

    Public Shared Function GetCellByName(Of T0 As Class, T1 As DataGridViewCellCollection)(ByVal v As T1, ByVal w As T0, ByVal x As Integer, ByVal y As Char) As DataGridViewCell
        Return v(DirectCast(CObj(w), String))
    End Function

End Class
End Namespace
