Imports Support

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits Form

    ''' <summary>
    ''' Moves checked grid rows into a target URL type, and walks search-result links in the shared
    ''' browser one page at a time. FillUrlType loads the second value list from a query keyed by
    ''' TargetCategoryId. Move resolves or creates the target type id in _state, then writes one
    ''' record per checked row. Each Resolve Start collects matching link addresses into an array
    ''' and sets its index to -1. Iterate then advances the index and navigates, and
    ''' HandleDocumentCompleted records the loaded address and calls Iterate again, until the links
    ''' run out and UrlResearch_GetSearchEngineResults_Process_After runs. The Google index and
    ''' links live in these fields, while the Yahoo ones live in _state.
    ''' </summary>
    Private GoogleResultLinks() As String
    ''' <summary>
    ''' Start sets this to -1, so the first Iterate call moves it to 0.
    ''' </summary>
    Private GoogleResultLinkIndex As Long
    ''' <summary>
    ''' Collects the final address of each page the Yahoo iteration loads; the Yahoo Start clears
    ''' it.
    ''' </summary>
    Private FilterValues() As String

    Public Sub UrlResearch_Move_Process_FillUrlType()
        ' The list is cleared first, so calling this again replaces the entries instead of
        ' appending duplicates.
        UrlResearch_Interface_cmbValue2UrlResearch_Clear()

        ' The query combines a composed template with TargetCategoryId, so the options depend on
        ' whatever category is current when this runs.
        Dim sql As String = Common.ReplaceText(Of String, String, String)(AssemblyResolver.ComposeText(2, 8L, 1261706271), Common.LongToString(TargetCategoryId, ChrW(780), 839), AssemblyResolver.ComposeText(1, 10L, 1261706327), 596, 618)

        Db_Data_Execute(AssemblyResolver.ComposeText(4, 13L, 1261713299), sql)
        ' The loop reads Database.ResultTable after the query has executed. The For bound is
        ' evaluated once, before the first pass.
        For i As Integer = 0 To AssemblyResolver.GetCount(Of DataRowCollection)(Common.GetRows(Of DataTable)(Database.ResultTable, ChrW(8), 114), ChrW(357), 286) - 1
            UrlResearch_Interface_cmbValue2UrlResearch_Add(CStr(My.MyComputer.GetItem(Of DataRowCollection)(Common.GetRows(Of DataTable)(Database.ResultTable, ChrW(492), 406), i, ChrW(203), 188)(AssemblyResolver.ComposeText(7, 4L, 1261706406))))
        Next
    End Sub

    Public Sub UrlResearch_Move_Process_Move()
        ' Set must run before DoMove, because DoMove writes _state.TargetUrlTypeId into every
        ' command.
        UrlResearch_Move_Process_Set()
        OutputInputImport_Process_GetInputFromResearch()
        UrlResearch_Move_Process_DoMove()
        LoadUrlTypeData()
    End Sub

    Public Sub UrlResearch_Move_Process_Set()
        ' Find this url type record
        ' If it's not available then create one
        If UrlType_Helper_IsUrlTypeAvailable(UrlResearch_Interface_cmbValue1UrlResearch_Get()) = False Then
            ' A missing type is created and LoadUrlTypeData runs at once so the new type is
            ' loaded; the existing-type branch skips that reload.
            _state.TargetUrlTypeId = UrlType_Helper_CreateNewUrlType(UrlResearch_Interface_cmbValue1UrlResearch_Get())
            LoadUrlTypeData()
        Else
            _state.TargetUrlTypeId = UrlType_Helper_GetUrlTypeId(UrlResearch_Interface_cmbValue1UrlResearch_Get())
        End If
    End Sub
    Public Sub UrlResearch_Move_Process_DoMove()
        Dim bChecked As Boolean
        ' The row count is taken once at loop start.
        For i As Integer = 0 To TextCodec.GetRowCount(Of DataGridViewRowCollection)(My.MyComputer.GetRows(Of DataGridView)(ResultsGrid, 823, ChrW(802)), 412, 418) - 1
            ' bChecked is the result of comparing a named cell's value with True.
            bChecked = ApplicationHelpers.CompareObjects(Of Object, Object)(My.MyComputer.GetCellValue(Of DataGridViewCell)(Common.GetCellByName(Of String, DataGridViewCellCollection)(Common.GetCells(Of DataGridViewRow)(TextCodec.GetRowAt(Of DataGridViewRowCollection)(My.MyComputer.GetRows(Of DataGridView)(ResultsGrid, 472, ChrW(461)), i, 319, 324), 356, ChrW(293)), AssemblyResolver.ComposeText(8, 12L, 1261705103), 933, ChrW(978)), 217, 207), True, False, ChrW(704), ChrW(734))
            If bChecked Then
                ' commandText is not declared in this method, so after the loop it still holds the
                ' command for the last checked row. It joins composed fragments with currentId,
                ' the target type id and the quoted value of a named cell.
                commandText = CStr(TextCodec.ConcatStrings(Of String, String)(TextCodec.ConcatStrings(Of String, String)(TextCodec.ConcatStrings(Of String, String)(TextCodec.ConcatStrings(Of String, String)(AssemblyResolver.ComposeText(4, 11L, 1261701196), Common.LongToString(currentId, ChrW(286), 341), 616, 541), AssemblyResolver.ComposeText(3, 14L, 1261710337), 364, 281), Common.LongToString(_state.TargetUrlTypeId, ChrW(25), 82), 358, 275), AssemblyResolver.ComposeText(0, 10L, 1261709410), 33, 84) & _
                              QuoteCellText(My.MyComputer.GetRows(Of DataGridView)(ResultsGrid, 691, ChrW(678))(i).Cells(AssemblyResolver.ComposeText(8, 0L, 1261706202)).Value) & AssemblyResolver.ComposeText(1, 5L, 1261707615))
                ' Runs one statement per checked row, with no batching.
                Db_Data_Execute(AssemblyResolver.ComposeText(5, 0L, 1261713335), commandText)
            End If
        Next
    End Sub

    Public Sub UrlResearch_ResolveGoogle_Process_Initialize()
    End Sub

    Public Sub UrlResearch_ResolveGoogle_Process_Start()
        ' The element scan runs only when the browser has a document.
        If TextCodec.GetHtmlDocument(Of WebBrowser)(GetBrowser(), 688, ChrW(642)) IsNot Nothing Then
            Dim elementCollection As HtmlElementCollection = TryCast(AssemblyResolver.GetElements(Of String, HtmlDocument)(TextCodec.GetHtmlDocument(Of WebBrowser)(GetBrowser(), 917, ChrW(935)), AssemblyResolver.ComposeText(8, 8L, 1261701374), 140, ChrW(218)), HtmlElementCollection)

            For Each oElement As HtmlElement In elementCollection
                Dim sAttribute As String = TextCodec.GetElementAttribute(Of HtmlElement, String)(oElement, AssemblyResolver.ComposeText(7, 10L, 1261701692), "C"c, 22)
                Dim bLinkNotGoogleTheirs As Boolean = Not AssemblyResolver.CompareText(Of String, String)(sAttribute, AssemblyResolver.ComposeText(6, 13L, 1261701740), ChrW(487), 390)

                ' Not binds tighter than And, so the test reads: attribute is not Nothing and its
                ' length is not zero. And evaluates both sides.
                If Not sAttribute Is Nothing And Not Common.GetStringLength(Of String)(sAttribute, ChrW(617), ChrW(639)) = 0 Then
                    Dim bIfLinkMatches As Boolean = AssemblyResolver.CompareText(Of String, String)(AssemblyResolver.NormalizeText(Of String)(sAttribute, 295, 368), AssemblyResolver.ComposeText(8, 7L, 1261701254), ChrW(589), 557)
                    If bIfLinkMatches Then
                        Dim sResultLink As String = TextCodec.GetElementAttribute(Of HtmlElement, String)(oElement, AssemblyResolver.ComposeText(3, 6L, 1261701267), ChrW(170), 255)
                    End If
                End If
            Next
        End If

        ' Resetting the index and both arrays here means a second run starts fresh instead of
        ' continuing through the previous page's links.
        GoogleResultLinkIndex = -1
        Array_Clear(GoogleResultLinks)
        Array_Clear(_state.ResolvedGoogleUrls)

        ' Links are kept in document order when their text contains a composed marker; Iterate
        ' visits them in that same order.
        For i As Integer = 0 To TextCodec.GetItemCount(Of HtmlElementCollection)(Common.GetLinks(Of HtmlDocument)(TextCodec.GetHtmlDocument(Of WebBrowser)(GetBrowser(), 779, ChrW(825)), ChrW(839), ChrW(802)), 187, 163) - 1
            Dim bIfContainsGoogleResult As Boolean = Common.GetLinks(Of HtmlDocument)(TextCodec.GetHtmlDocument(Of WebBrowser)(GetBrowser(), 389, ChrW(439)), "F"c, "#"c)(i).ToString().IndexOf(AssemblyResolver.ComposeText(8, 0L, 1261701358)) > -1
            If bIfContainsGoogleResult Then
                Array_Add(GoogleResultLinks, GetBrowser().Document.Links(i).ToString())
            End If
        Next
    End Sub
    Public Sub UrlResearch_ResolveGoogle_Process_Iterate()
        ' Example: with three links, calls one to three navigate to indexes 0, 1 and 2. The fourth
        ' call makes the index 3, 3 < 3 is false, and After runs.
        GoogleResultLinkIndex = GoogleResultLinkIndex + 1

        Dim bIfIndexOk As Boolean = GoogleResultLinkIndex < GoogleResultLinks.Length
        If bIfIndexOk Then
            Common.NavigateTo(Of WebBrowser, String)(GetBrowser(), GoogleResultLinks(CInt(GoogleResultLinkIndex)), 721, 666)
            ' SearchEngineUrl is set right after NavigateTo is called, before the page has
            ' finished loading.
            _state.SearchEngineUrl = AssemblyResolver.ComposeText(0, 8L, 1261699400)
        Else
            UrlResearch_GetSearchEngineResults_Process_After()
        End If

    End Sub

    Public Sub UrlResearch_ResolveGoogle_Process_HandleDocumentCompleted()
        ' Records the address the browser actually reached, which is then inserted into the table.
        Array_Add(_state.ResolvedGoogleUrls, Common.UriToString(Of Uri)(My.MyComputer.GetUrl(Of WebBrowser)(GetBrowser(), 277, 356), 880, ChrW(818)))
        UrlResearch_GetSearchEngineResults_Process_InsertToTable(My.MyComputer.GetUrl(Of WebBrowser)(GetBrowser(), 91, 42).ToString())
        ' Calling Iterate here chains the loads, one after another, until Iterate reaches the end
        ' of the links.
        UrlResearch_ResolveGoogle_Process_Iterate()
    End Sub

    Public Sub UrlResearch_ResolveYahoo_Process_Initialize()
    End Sub

    Public Sub UrlResearch_ResolveYahoo_Process_Start()
        If TextCodec.GetHtmlDocument(Of WebBrowser)(GetBrowser(), 577, ChrW(627)) IsNot Nothing Then
            Dim elementCollection As HtmlElementCollection = TryCast(AssemblyResolver.GetElements(Of String, HtmlDocument)(TextCodec.GetHtmlDocument(Of WebBrowser)(GetBrowser(), 917, ChrW(935)), AssemblyResolver.ComposeText(8, 8L, 1261701374), 140, ChrW(218)), HtmlElementCollection)
            ' Shows how many elements the composed tag name matched on the current page.
            My.MyComputer.ShowMessageBox(Of Object, Object)(TextCodec.GetItemCount(Of HtmlElementCollection)(elementCollection, 290, 314), MsgBoxStyle.OkOnly, Nothing, ChrW(727), 692)

            For Each oElement As HtmlElement In elementCollection
                Dim sClass As String = TextCodec.GetElementAttribute(Of HtmlElement, String)(oElement, AssemblyResolver.ComposeText(5, 9L, 1261701694), ChrW(747), 702)
                Dim sNode As String = TextCodec.GetElementAttribute(Of HtmlElement, String)(oElement, AssemblyResolver.ComposeText(1, 9L, 1261701363), ChrW(879), 826)

                If AssemblyResolver.CompareText(Of String, String)(AssemblyResolver.NormalizeText(Of String)(sClass, 592, 519), AssemblyResolver.ComposeText(7, 11L, 1261701373), ChrW(365), 268) Then
                    My.MyComputer.ShowMessageBox(Of Object, Object)(ApplicationHelpers.GetElementText(Of HtmlElement)(oElement, ChrW(299), 331), MsgBoxStyle.OkOnly, Nothing, ChrW(897), 994)
                End If

                ' The precedence matches the Google scan: the class is not Nothing and its length
                ' is not zero.
                Dim bClassContainsLink As Boolean = Not sClass Is Nothing And Not Common.GetStringLength(Of String)(sClass, ChrW(417), ChrW(439)) = 0
                If bClassContainsLink = True Then
                    Dim bIfStarts As Boolean = AssemblyResolver.CompareText(Of String, String)(AssemblyResolver.NormalizeText(Of String)(sClass, 263, 336), AssemblyResolver.ComposeText(3, 4L, 1261701261), ChrW(31), 127)
                    If bIfStarts Then
                        Dim sResultLink As String = TextCodec.GetElementAttribute(Of HtmlElement, String)(oElement, AssemblyResolver.ComposeText(0, 10L, 1261701264), ChrW(247), 162)
                    End If
                End If
            Next
        End If

        ' Yahoo state lives in _state, and it is reset the same way as the Google fields.
        _state.YahooLinkIndex = -1
        Array_Clear(_state.YahooResultLinks)
        Array_Clear(FilterValues)
        ' Unlike the scan above, this loop reads the document's Links without first checking that
        ' a document exists.
        For i As Integer = 0 To TextCodec.GetHtmlDocument(Of WebBrowser)(GetBrowser(), 616, ChrW(602)).Links.Count - 1
            Dim bIfContainsYahooResult As Boolean = GetBrowser().Document.Links(i).ToString().IndexOf(AssemblyResolver.ComposeText(4, 0L, 1261701312)) > -1
            If bIfContainsYahooResult Then
                Array_Add(_state.YahooResultLinks, GetBrowser().Document.Links(i).ToString())
            End If
        Next
    End Sub
    Public Sub UrlResearch_ResolveYahoo_Process_Iterate()
        _state.YahooLinkIndex = _state.YahooLinkIndex + 1

        ' The end condition follows the same rule as the Google iteration, using
        ' _state.YahooResultLinks.
        Dim bIfIndexOk As Boolean = _state.YahooLinkIndex < _state.YahooResultLinks.Length
        If bIfIndexOk Then
            Common.NavigateTo(Of WebBrowser, String)(GetBrowser(), _state.YahooResultLinks(CInt(_state.YahooLinkIndex)), 575, 628)
            _state.SearchEngineUrl = AssemblyResolver.ComposeText(3, 11L, 1261699403)
        Else
            UrlResearch_GetSearchEngineResults_Process_After()
        End If

    End Sub
    Public Sub UrlResearch_ResolveYahoo_Process_HandleDocumentCompleted()
        ' Stores the address in FilterValues, then inserts it into the table before moving to the
        ' next link.
        Array_Add(FilterValues, Common.UriToString(Of Uri)(My.MyComputer.GetUrl(Of WebBrowser)(GetBrowser(), 147, 226), 168, ChrW(234)))
        UrlResearch_GetSearchEngineResults_Process_InsertToTable(My.MyComputer.GetUrl(Of WebBrowser)(GetBrowser(), 953, 968).ToString())
        UrlResearch_ResolveYahoo_Process_Iterate()
    End Sub

End Class
End Namespace
