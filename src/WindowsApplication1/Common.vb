Namespace WindowsApplication1
Public Class Common

    ''' <summary>
    ''' POS and NEG are matched by their text forms "1" and "0" against the mode argument of the
    ''' date conversion below.
    ''' </summary>
    Public Const POS As Integer = 1
    Public Const NEG As Integer = 0

    ''' <summary>
    ''' Builds the text by concatenation: month 3 and day 5 become "03" and "05". Mode "1" then
    ''' appends " 0:00:00" and mode "0" appends " 23:59:59".
    ''' </summary>
    Public Function Common_ConvertDate2MySqlDate(ByVal oDate As Date, ByVal sMode As String) As String
        Dim sDate As String = ""
        ' Where dHour is read it is always 0, because no branch that reaches the final line sets
        ' any other value.
        Dim dHour As Integer

        ' The year is appended unpadded, with the integer converted to text implicitly.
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

        ' Assigning to the function name sets the return value. The hour is not zero-padded, so
        ' this always ends in " 0:00:00".
        Common_ConvertDate2MySqlDate = sDate & " " & dHour & ":00:00"
    End Function

    ''' <summary>
    ''' Returns True only for the exact type names "string" and "tinytext". Any other name, Nothing
    ''' included, gives False.
    ''' </summary>
    Public Function Common_DataTypeRequireQuote(ByVal sDt As String) As Boolean

        ' Comparison is case-sensitive, so "TINYTEXT" returns False.
        If sDt = "string" Then
            ' Setting the function name and falling out of the If returns True, the same as the
            ' Return statements in the other branches.
            Common_DataTypeRequireQuote = True
        ElseIf sDt = "tinytext" Then
            Return True
        Else
            Return False
        End If

    End Function

    Public Function Common_FormatStringInQuote(ByVal sValue As String) As String
        ' sRet has no declared type, so it is an Object that Return converts back to String.
        Dim sRet
        ' Backslashes and single quotes are both doubled, so O'Brien becomes 'O''Brien'.
        sRet = "'" & Replace(Replace(sValue, "\", "\\"), "'", "''") & "'"
        Return sRet
    End Function

    ''' <summary>
    ''' The result is negative when left sorts first and positive when it sorts after. With
    ''' ignoreCase True, "abc" and "ABC" give 0.
    ''' </summary>
    Public Shared Function CompareStrings(ByVal left As String, ByVal right As String, ByVal ignoreCase As Boolean, ByVal key1 As Integer, ByVal key2 As Integer) As Integer
        ' 0 when equal.
        Return String.Compare(left, right, ignoreCase)
    End Function

    Public Shared Sub NavigateTo(Of T0 As WebBrowser, T1 As Class)(ByVal browser As T0, ByVal address As T1, ByVal key1 As Integer, ByVal key2 As Integer)
        ' The value is cast through Object, so address must be a String at run time or DirectCast
        ' throws InvalidCastException.
        browser.Navigate(DirectCast(CObj(address), String))
    End Sub

    ''' <summary>
    ''' replacement comes before find here, but Replace takes them the other way round. So
    ''' ReplaceText("a-b", "+", "-") returns "a+b".
    ''' </summary>
    Public Shared Function ReplaceText(Of T0 As Class, T1 As Class, T2 As Class)(ByVal text As T0, ByVal replacement As T1, ByVal find As T2, ByVal key1 As Integer, ByVal key2 As Integer) As String
        ' In text, every find is replaced with replacement.
        Return Replace(DirectCast(CObj(text), String), DirectCast(CObj(find), String), DirectCast(CObj(replacement), String))
    End Function

    Public Shared Function LongToString(ByVal value As Long, ByVal key1 As Char, ByVal key2 As Integer) As String
        ' CStr gives the decimal digits with a sign, so -42 becomes "-42".
        Return CStr(value)
    End Function

    Public Shared Function UriToString(Of T0 As Uri)(ByVal uri As T0, ByVal key1 As Integer, ByVal key2 As Char) As String
        Return uri.ToString()
    End Function

    Public Shared Function StartProcess(Of T0 As Class)(ByVal fileName As T0, ByVal key1 As Integer, ByVal key2 As Integer) As Process
        ' Process.Start returns Nothing when no new process resource is started.
        Return Process.Start(DirectCast(CObj(fileName), String))
    End Function

    Public Shared Function GetStringLength(Of T0 As Class)(ByVal text As T0, ByVal key1 As Char, ByVal key2 As Char) As Integer
        Return DirectCast(CObj(text), String).Length
    End Function

    Public Shared Function GetLinks(Of T0)(ByVal document As T0, ByVal key1 As Char, ByVal key2 As Char) As HtmlElementCollection
        ' document must be an HtmlDocument at run time. Links is its collection of link elements.
        Return DirectCast(CObj(document), HtmlDocument).Links
    End Function

    Public Shared Function GetRows(Of T0 As DataTable)(ByVal table As T0, ByVal key1 As Char, ByVal key2 As Integer) As DataRowCollection
        Return table.Rows
    End Function

    Public Shared Function GetCells(Of T0 As DataGridViewRow)(ByVal row As T0, ByVal key1 As Integer, ByVal key2 As Char) As DataGridViewCellCollection
        Return row.Cells
    End Function

    Public Shared Function GetCellByName(Of T0 As Class, T1 As DataGridViewCellCollection)(ByVal cells As T1, ByVal columnName As T0, ByVal key1 As Integer, ByVal key2 As Char) As DataGridViewCell
        ' The cells are looked up by column name, so columnName must be a String at run time.
        Return cells(DirectCast(CObj(columnName), String))
    End Function

End Class
End Namespace
