Namespace My
    Partial Friend Class MyComputer

        ''' <summary>
        ''' Casts rows through Object to DataRowCollection, so a T0 of any other type throws
        ''' InvalidCastException; index must lie between 0 and Count - 1.
        ''' </summary>
        Friend Shared Function GetItem(Of T0)(rows As T0, index As Integer, key1 As Char, key2 As Integer) As DataRow
            Return DirectCast(CObj(rows), DataRowCollection)(index)
        End Function

        Friend Shared Function GetRows(Of T0 As DataGridView)(grid As T0, key1 As Integer, key2 As Char) As DataGridViewRowCollection
            Return grid.Rows
        End Function

        ''' <summary>
        ''' Returns the cell's Value as it is stored, with no conversion.
        ''' </summary>
        Friend Shared Function GetCellValue(Of T0 As DataGridViewCell)(cell As T0, key1 As Integer, key2 As Integer) As Object
            Return cell.Value
        End Function

        Friend Shared Function GetUrl(Of T0 As WebBrowser)(browser As T0, key1 As Integer, key2 As Integer) As Uri
            Return browser.Url
        End Function

        ''' <summary>
        ''' MsgBox takes prompt and title as Object, so any types pass through; the call blocks
        ''' until the user closes the box and returns the button pressed.
        ''' </summary>
        Friend Shared Function ShowMessageBox(Of T0, T1)(prompt As T0, buttons As MsgBoxStyle, title As T1, key1 As Char, key2 As Integer) As MsgBoxResult
            Return MsgBox(prompt, buttons, title)
        End Function

    End Class
End Namespace
