Imports Mono.Data.Sqlite

Namespace Support
Module TextCodec

    ''' <summary>
    ''' The stored password is kept reversed; reversing again gives it back, so
    ''' EncodeText(DecodeText(p)) = p.
    ''' </summary>
    Public Function EncodeText(ByVal text As String) As String
        Return StrReverse(text)
    End Function

    Public Function DecodeText(ByVal text As String) As String
        Return StrReverse(text)
    End Function

    Friend Function GetHtmlDocument(Of T0 As WebBrowser)(v As T0, w As Integer, x As Char) As HtmlDocument
        Return v.Document
    End Function

    Friend Function GetElementAttribute(Of T0, T1 As Class)(v As T0, w As T1, x As Char, y As Integer) As String
        Return DirectCast(CObj(v), HtmlElement).GetAttribute(DirectCast(CObj(w), String))
    End Function

    Friend Function ConcatStrings(Of T0 As Class, T1 As Class)(v As T0, w As T1, x As Integer, y As Integer) As String
        Return DirectCast(CObj(v), String) & DirectCast(CObj(w), String)
    End Function

    Friend Function GetItemCount(Of T0)(v As T0, w As Integer, x As Integer) As Integer
        Return DirectCast(CObj(v), HtmlElementCollection).Count
    End Function

    Friend Function GetRowCount(Of T0 As DataGridViewRowCollection)(v As T0, w As Integer, x As Integer) As Integer
        Return v.Count
    End Function

    Friend Function GetRowAt(Of T0 As DataGridViewRowCollection)(v As T0, w As Integer, x As Integer, y As Integer) As DataGridViewRow
        Return v(w)
    End Function

    ''' <summary>
    ''' The manager window's working values: tables, adapters, ids and positions (-1 where none).
    ''' </summary>
    Friend NotInheritable Class FormState
        Friend CacheTable, CacheTableCopy, ResultTable As DataTable
        Friend LoadedTable As New DataTable
        Friend Adapter As New SqliteDataAdapter
        Friend UrlAdapter As New SqliteDataAdapter
        Friend SearchCommand As New SqliteCommand
        Friend PageStart, PageEnd, PageCount, PageSize, RecordStart, RecordEnd, RecordCount, Offset, Depth, TotalRows As Long
        Friend RowCap, RowBase, CacheHits, CacheMisses, CacheSize, CacheExpiry, CacheLevel As Long
        Friend ResultOffset, ResultLimit, ResultTotal, ResultCount As Long
        Friend UpdateEnd, UpdateTotal, ColumnWidth, KeywordIndex, UrlIndex As Long
        Friend CurrentIndex, RowExtra, CacheStamp, CacheFlags As Integer
        Friend CurrentUrl, ConnectionString, CacheName, CacheOwner, CacheSource, CacheKey As String
        ' The CATEGORY table's columns: name, id, and the country it belongs to.
        Friend CONST_CAT_FLD_NAME As String = "NameCategory"
        Friend CONST_CAT_FLD_ID As String = "IdCategory"
        Friend CONST_CAT_FLD_SOFTWARE As String = "TypeList"
        Friend TagNames(), TagValues(), TagLabels(), TagHints(), CacheTags(), LoadedKeys(), ColumnNames(), ColumnTypes() As String
        Friend IsDirty, IsLoaded As Boolean
    End Class

End Module
End Namespace
