Namespace My
    Partial Friend Class MyComputer

        Friend Shared Function GetItem(Of T0)(v As T0, w As Integer, x As Char, y As Integer) As DataRow
            Return DirectCast(CObj(v), DataRowCollection)(w)
        End Function

        Friend Shared Function GetRows(Of T0 As DataGridView)(v As T0, w As Integer, x As Char) As DataGridViewRowCollection
            Return v.Rows
        End Function

        Friend Shared Function GetCellValue(Of T0 As DataGridViewCell)(v As T0, w As Integer, x As Integer) As Object
            Return v.Value
        End Function

        Friend Shared Function GetUrl(Of T0 As WebBrowser)(v As T0, w As Integer, x As Integer) As Uri
            Return v.Url
        End Function

        Friend Shared Function ShowMessageBox(Of T0, T1)(v As T0, w As MsgBoxStyle, x As T1, y As Char, z As Integer) As MsgBoxResult
            Return MsgBox(v, w, x)
        End Function

    End Class
End Namespace
