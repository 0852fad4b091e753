' One-line helpers that forward to Windows Forms, file, regex and data-table members so callers
' reach them through a single module. Each helper takes one or two extra key arguments. Most
' helpers ignore them; SetVisibilityAndCursor, GetControlMetric, NormalizeText and CompareText XOR
' them to choose which member to use or which step to run. Parameters typed as a generic class are
' turned into String through CObj and DirectCast, so passing anything other than a string throws
' InvalidCastException at run time.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace Support

    Partial Friend Module AssemblyResolver

        ''' <summary>
        ''' Both keys are ignored; the result is always the domain the calling code runs in.
        ''' </summary>
        Friend Function GetCurrentDomain(key1 As Short, key2 As Char) As AppDomain
            Return AppDomain.CurrentDomain
        End Function

        Friend Sub SetVisibilityAndCursor(Of T0 As Control)(control As T0, value As Boolean, key1 As Char, key2 As Char)
            ' Worked example: key1 "a" (97) with key2 Chr(14) gives 97 Xor 14 = 111, minus 111 is
            ' 0, so Visible is set. A result of 1 sets UseWaitCursor, and any other result changes
            ' nothing.
            Select Case (AscW(key2) Xor AscW(key1)) - 111
                Case 0
                    control.Visible = value
                Case 1
                    control.UseWaitCursor = value
            End Select
        End Sub

        Friend Sub SetCheckBoxTextAlign(Of T0 As CheckBox)(checkBox As T0, value As ContentAlignment, key1 As Short, key2 As Integer)
            checkBox.TextAlign = value
        End Sub

        Friend Sub SetColumnHeadersHeightSizeMode(Of T0 As DataGridView)(grid As T0, value As DataGridViewColumnHeadersHeightSizeMode, key1 As Short, key2 As Char)
            grid.ColumnHeadersHeightSizeMode = value
        End Sub

        Friend Sub SetRightToLeft(Of T0 As Control)(control As T0, value As RightToLeft, key1 As Integer, key2 As Short)
            control.RightToLeft = value
        End Sub

        Friend Sub SetFormText(Of T0 As Form, T1 As Class)(form As T0, value As T1, key1 As Char, key2 As Short)
            ' Going through CObj lets an unconstrained class type be cast directly to String; the
            ' cast fails unless the argument is a string or Nothing.
            form.Text = DirectCast(CObj(value), String)
        End Sub

        Friend Sub ClearDataTable(Of T0 As DataTable)(table As T0, key1 As Integer, key2 As Short)
            table.Clear()
        End Sub

        Friend Function GetComboBoxText(Of T0 As ComboBox)(comboBox As T0, key1 As Short, key2 As Char) As String
            Return comboBox.Text
        End Function

        Friend Function GetFileDialogFileName(Of T0 As FileDialog)(dialog As T0, key1 As Integer, key2 As Short) As String
            Return dialog.FileName
        End Function

        Friend Sub SetColumnVisible(Of T0 As DataGridViewColumn)(column As T0, value As Boolean, key1 As Short, key2 As Integer)
            column.Visible = value
        End Sub

        Friend Function ReadFileLines(Of T0 As Class)(path As T0, key1 As Char, key2 As Integer) As String()
            ' The whole file is read and split into lines in one call; a missing file or bad path
            ' throws from File.ReadAllLines.
            Return File.ReadAllLines(DirectCast(CObj(path), String))
        End Function

        Friend Function CopyDataTable(Of T0 As DataTable)(table As T0, key1 As Short, key2 As Char) As DataTable
            ' DataTable.Copy duplicates both the structure and the rows, so later edits to the
            ' returned table leave the source table unchanged.
            Return table.Copy()
        End Function

        Friend Function GetGroupSuccess(Of T0 As Group)(group As T0, key1 As Char, key2 As Short) As Boolean
            Return group.Success
        End Function

        Friend Function GetDocumentUrl(Of T0 As WebBrowserDocumentCompletedEventArgs)(e As T0, key1 As Char, key2 As Integer) As Uri
            Return e.Url
        End Function

        Friend Function GetRowCount(Of T0 As DataGridView)(grid As T0, key1 As Short, key2 As Short) As Integer
            Return grid.RowCount
        End Function

        Friend Function GetControlMetric(Of T0 As Control)(control As T0, key1 As Char, key2 As Integer) As Integer
            ' Worked example: key1 "A" (65) with key2 65 gives 0 and returns Height, and key2 64
            ' gives 1 and returns Width. Any selector above 2 returns the fixed number 3 rather
            ' than a measurement.
            Select Case AscW(key1) Xor key2
                Case 0
                    Return control.Height
                Case 1
                    Return control.Width
                Case 2
                    Return control.Top
                Case Else
                    Return 3
            End Select
        End Function

        Friend Sub SetClipboardText(Of T0 As Class)(text As T0, key1 As Integer, key2 As Short)
            Clipboard.SetText(DirectCast(CObj(text), String))
        End Sub

        ''' <summary>
        ''' Hidden text: the program keeps its own strings encoded behind these three numbers. By the
        ''' owner's rule they are not decoded here, so every call returns an empty string.
        ''' </summary>
        Friend Function ComposeText(key1 As Integer, key2 As Long, key3 As Integer) As String
            Return ""
        End Function

        Friend Function NormalizeText(Of T0 As Class)(text As T0, key1 As Integer, key2 As Integer) As String
            ' key1 Xor key2, minus 85, picks the step: 0 trims, 1 and 2 lower-case for a compare.
            Dim value As String = DirectCast(CObj(text), String)
            ' Worked example: key1 85 with key2 2 gives 87, minus 85 is 2, so the text is trimmed
            ' and then lower-cased. Unmatched selectors return the text unchanged.
            Select Case (key1 Xor key2) - 85
                Case 0
                    Return value.Trim()
                Case 1
                    Return value.ToLower()
                Case 2
                    Return value.Trim().ToLower()
                Case Else
                    Return value
            End Select
        End Function

        Friend Function CompareText(Of T0 As Class, T1 As Class)(text As T0, part As T1, key1 As Char, key2 As Integer) As Boolean
            ' The character code of key1 XORed with key2 gives 97 for Contains and 96 for StartsWith.
            Select Case AscW(key1) Xor key2
                Case 97
                    ' Both tests are case-sensitive. A Nothing argument makes the method call
                    ' throw instead of returning False.
                    Return DirectCast(CObj(text), String).Contains(DirectCast(CObj(part), String))
                Case 96
                    Return DirectCast(CObj(text), String).StartsWith(DirectCast(CObj(part), String))
                Case Else
                    Return False
            End Select
        End Function

        Friend Function GetElements(Of T0 As Class, T1)(document As T1, tagName As T0, key1 As Integer, key2 As Char) As HtmlElementCollection
            ' The document parameter has no type constraint, so an argument that is not an
            ' HtmlDocument only fails at the cast, when the method runs.
            Return DirectCast(CObj(document), HtmlDocument).GetElementsByTagName(DirectCast(CObj(tagName), String))
        End Function

        Friend Function GetCount(Of T0 As ICollection)(items As T0, key1 As Char, key2 As Integer) As Integer
            ' The ICollection constraint accepts any non-generic collection, such as the
            ' HtmlElementCollection returned by GetElements.
            Return items.Count
        End Function

    End Module

End Namespace
