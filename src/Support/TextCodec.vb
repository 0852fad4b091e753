Imports Mono.Data.Sqlite

Namespace Support
Module TextCodec

    ''' <summary>
    ''' The stored password is kept reversed; reversing again gives it back, so
    ''' EncodeText(DecodeText(p)) = p.
    ''' </summary>
    Public Function EncodeText(ByVal text As String) As String
        ' Reversal is its own inverse: "abc" becomes "cba", and reversing "cba" gives "abc" back.
        Return StrReverse(text)
    End Function

    ''' <summary>
    ''' This is the same operation as EncodeText; if either one changes, the other must change with
    ''' it or stored values stop round-tripping.
    ''' </summary>
    Public Function DecodeText(ByVal text As String) As String
        Return StrReverse(text)
    End Function

    Friend Function GetHtmlDocument(Of T0 As WebBrowser)(browser As T0, key1 As Integer, key2 As Char) As HtmlDocument
        Return browser.Document
    End Function

    Friend Function GetElementAttribute(Of T0, T1 As Class)(element As T0, attributeName As T1, key1 As Char, key2 As Integer) As String
        ' Both arguments are cast through Object, so element must be an HtmlElement and
        ' attributeName a String, or InvalidCastException is thrown.
        Return DirectCast(CObj(element), HtmlElement).GetAttribute(DirectCast(CObj(attributeName), String))
    End Function

    Friend Function ConcatStrings(Of T0 As Class, T1 As Class)(left As T0, right As T1, key1 As Integer, key2 As Integer) As String
        ' Under the & operator a Nothing operand counts as an empty string, so a left of Nothing
        ' gives just right.
        Return DirectCast(CObj(left), String) & DirectCast(CObj(right), String)
    End Function

    Friend Function GetItemCount(Of T0)(elements As T0, key1 As Integer, key2 As Integer) As Integer
        Return DirectCast(CObj(elements), HtmlElementCollection).Count
    End Function

    Friend Function GetRowCount(Of T0 As DataGridViewRowCollection)(rows As T0, key1 As Integer, key2 As Integer) As Integer
        ' With AllowUserToAddRows on, the count includes the grid's blank new-row placeholder.
        Return rows.Count
    End Function

    Friend Function GetRowAt(Of T0 As DataGridViewRowCollection)(rows As T0, index As Integer, key1 As Integer, key2 As Integer) As DataGridViewRow
        ' index must be 0 to GetRowCount - 1, otherwise the collection throws
        ' ArgumentOutOfRangeException.
        Return rows(index)
    End Function

    ''' <summary>
    ''' The manager window's working values: tables, adapters, ids and positions (-1 where none).
    ''' </summary>
    Friend NotInheritable Class FormState
        ''' <summary>
        ''' These tables stay Nothing until assigned elsewhere, unlike ReportDetailTable, which is
        ''' created with the instance.
        ''' </summary>
        Friend UrlTable, AlexaUrlTable, KeywordTable As DataTable
        Friend ReportDetailTable As New DataTable
        ''' <summary>
        ''' The category loads reuse Adapter and replace its SelectCommand before each Fill.
        ''' </summary>
        Friend Adapter As New SqliteDataAdapter
        Friend UrlAdapter As New SqliteDataAdapter
        Friend SearchCommand As New SqliteCommand
        ''' <summary>
        ''' CountryId also serves as the software id in CATEGORY queries, where -1 means none is
        ''' applied; CountryRow and CategoryRow are row indexes that the lookup code resets to 0
        ''' when a name or position falls outside the loaded table.
        ''' </summary>
        Friend CategoryRow, KeywordTypeId, UrlTypeId, PageSize, BookmarkCountryId, CountryId, CountryRow, TargetUrlTypeId, TargetKeywordTypeId, KeywordId As Long
        Friend ScrapePage, ScrapeEndPage, SearchKeywordIndex, SearchEngineIndex, SearchPageIndex, AlexaRowIndex, SearchEngineCount As Long
        Friend ReportValueColumn, ReportNoteColumn, ReportIndexColumn, ReportFirstLine As Long
        Friend UpdateEnd, UpdateTotal, YahooLinkIndex, KeywordIndex, UrlIndex As Long
        Friend SavedViewMode, ViewRowIndex, ScrollRowIndex, ResearchDoneFlag As Integer
        Friend Language, BookmarkCategoryName, SearchEngineUrl, ResearchCommand, KeywordSource, TargetUrlTypeName As String
        ' The CATEGORY table's columns: name, id, and the country it belongs to.
        Friend CONST_CAT_FLD_NAME As String = "NameCategory"
        ''' <summary>
        ''' These are instance fields, not constants; the category queries splice them into SQL
        ''' text, so each must match its column name exactly.
        ''' </summary>
        Friend CONST_CAT_FLD_ID As String = "IdCategory"
        Friend CONST_CAT_FLD_SOFTWARE As String = "TypeList"
        Friend PendingResearchUrls(), InputItems(), CleanInputItems(), UniqueNewItems(), CacheTags(), ExcludeWords(), ResolvedGoogleUrls(), YahooResultLinks() As String
        Friend IsKeywordFilterOn, IsLoaded As Boolean
    End Class

End Module
End Namespace
