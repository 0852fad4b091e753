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

    Friend Function GetHtmlDocument(Of T0 As WebBrowser)(browser As T0, key1 As Integer, key2 As Char) As HtmlDocument
        Return browser.Document
    End Function

    Friend Function GetElementAttribute(Of T0, T1 As Class)(element As T0, attributeName As T1, key1 As Char, key2 As Integer) As String
        Return DirectCast(CObj(element), HtmlElement).GetAttribute(DirectCast(CObj(attributeName), String))
    End Function

    Friend Function ConcatStrings(Of T0 As Class, T1 As Class)(left As T0, right As T1, key1 As Integer, key2 As Integer) As String
        Return DirectCast(CObj(left), String) & DirectCast(CObj(right), String)
    End Function

    Friend Function GetItemCount(Of T0)(elements As T0, key1 As Integer, key2 As Integer) As Integer
        Return DirectCast(CObj(elements), HtmlElementCollection).Count
    End Function

    Friend Function GetRowCount(Of T0 As DataGridViewRowCollection)(rows As T0, key1 As Integer, key2 As Integer) As Integer
        Return rows.Count
    End Function

    Friend Function GetRowAt(Of T0 As DataGridViewRowCollection)(rows As T0, index As Integer, key1 As Integer, key2 As Integer) As DataGridViewRow
        Return rows(index)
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
