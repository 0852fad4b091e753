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

        ' A mode other than "1" or "0" leaves the hour at 0, the same as POS.
        If sMode = CStr(POS) Then
            dHour = 0
        ElseIf sMode = CStr(NEG) Then
            dHour = 24
        End If

        Common_ConvertDate2MySqlDate = sDate & " " & dHour & ":00:00'"
    End Function

    Public Function Common_DataTypeRequireQuote(ByVal sDt As String) As Boolean

        MsgBox(sDt)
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

End Class
End Namespace
