' Cleans text values: NormalizeText tidies a string but keeps it whole, while ExtractKeyword cuts
' one down to its first comma-separated field.
Namespace Support
Module TextResources

    ''' <summary>
    ''' Called first at the manager's load; the program shows nothing that it must prepare.
    ''' </summary>
    Public Sub Initialize()
    End Sub

    Public Function NormalizeText(ByVal text As String) As String
        If Len(text) = 0 Or IsNothing(text) Or IsDBNull(text) Then
            Return text
        End If
        text = text.Trim()
        text = Replace(text, "", "")
        text = Replace(text, "", "")
        text = Replace(text, "", "")
        ' Drops carriage returns left at the end after the replacements; the length check ends the
        ' loop if nothing remains.
        While Len(text) > 0 AndAlso text.Chars(Len(text) - 1) = ChrW(13)
            text = text.Substring(0, text.Length - 1)
        End While
        Return text
    End Function

    Public Function ExtractKeyword(ByVal text As String) As String
        If Len(text) = 0 Or IsNothing(text) Or IsDBNull(text) Then
            Return Nothing
        End If
        text.Trim()
        If text.Chars(0) = "" Then
            text = Replace(text, ",", "")
        ElseIf text.Chars(0) = "" Then
            text = Replace(text, "", "")
        End If
        text = Replace(text, "", "")
        text = text.Replace(ChrW(34), "")
        text = text.Replace("/", Chr(92))
        ' Quotes are gone and forward slashes are now backslashes, so a/b, c gives a\b; text with
        ' no comma comes back whole.
        Dim parts() As String = Split(text, ",")
        Return parts(0).Trim()
    End Function
End Module
End Namespace
