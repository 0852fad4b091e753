' Drives the URL research search-engine step of the manager form. One handler fills the four
' option lists. Another reads the chosen options into shared state and launches a nested walk over
' keywords, search engines and result pages. The four fields and the _state indices carry progress
' between calls. The walk is mutually recursive: IterateKeyword calls IterateSearchEngine, which
' calls IteratePage. When a level runs out, it resets its own index to -1 and hands control back
' to the level above. Process_Start must run after SetKeywordList, because the keyword bound comes
' from SearchKeywordCount.
Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits Form

    ''' <summary>
    ''' Cache tag taken from _state.CacheTags according to the check mode chosen in
    ''' GetSearchEngineResults.
    ''' </summary>
    Dim SearchResultTag As String

    ''' <summary>
    ''' Number of entries in SearchKeywords, kept in step with it by SetKeywordList; IterateKeyword
    ''' uses it as its upper bound.
    ''' </summary>
    Dim SearchKeywordCount As Long

    ''' <summary>
    ''' Pages per engine, taken from the fourth list (1 to 10); IteratePage stops when the page
    ''' index reaches it.
    ''' </summary>
    Dim SearchPageCount As Long

    Dim SearchKeywords() As String

    ''' <summary>
    ''' Fills the four option lists with their defaults: keywords from the result table, the five
    ''' check modes with "Check All" selected, "Not"/"Maybe" with "Not" selected, and page counts 1
    ''' to 10 with 1 selected.
    ''' </summary>
    Public Sub UrlResearch_GetSearchEngineResults_Event_HandleCategorySelect()
        Dim strKeyword As String

        strKeyword = "weight loss"
        UrlResearch_Interface_cmbValue1UrlResearch_Clear()

        Db_Data_Execute("delete from tblKeyword", strKeyword)

        ' Keyword entries come from the shared Global.Support.Database.ResultTable, read right
        ' after the Db_Data_Execute call; rows with a null Keyword are skipped.
        For intKeywordIndex As Integer = 0 To Global.Support.Database.ResultTable.Rows.Count - 1
            If Not IsDBNull(Global.Support.Database.ResultTable.Rows(intKeywordIndex)("Keyword")) Then
                UrlResearch_Interface_cmbValue1UrlResearch_Add(Global.Support.Database.ResultTable.Rows(intKeywordIndex)("Keyword"))
            End If
        Next

        UrlResearch_Interface_cmbValue2UrlResearch_Clear()
        UrlResearch_Interface_cmbValue2UrlResearch_Add("Manual")
        UrlResearch_Interface_cmbValue2UrlResearch_Add("Check All")
        UrlResearch_Interface_cmbValue2UrlResearch_Add("Check First")
        UrlResearch_Interface_cmbValue2UrlResearch_Add("Uncompleted")
        UrlResearch_Interface_cmbValue2UrlResearch_Add("Expired")

        UrlResearch_Interface_cmbValue2UrlResearch_Fill("Check All")

        UrlResearch_Interface_cmbValue3UrlResearch_Clear()
        UrlResearch_Interface_cmbValue3UrlResearch_Add("Not")
        UrlResearch_Interface_cmbValue3UrlResearch_Add("Maybe")

        UrlResearch_Interface_cmbValue3UrlResearch_Fill("Not")
        UrlResearch_Interface_cmbValue4UrlResearch_Clear()

        For intPageCount As Integer = 1 To 10
            UrlResearch_Interface_cmbValue4UrlResearch_Add(intPageCount)
        Next

        UrlResearch_Interface_cmbValue4UrlResearch_Fill(1)
        EnableOption.Visible = True
    End Sub

    ''' <summary>
    ''' Reads the user's choices into shared state, empties the results table and builds the keyword
    ''' list. It starts the walk only when that list holds keywords.
    ''' </summary>
    Public Sub UrlResearch_GetSearchEngineResults_Event_GetSearchEngineResults()
        _state.ResearchCommand = "Manual"
        MergeText = "Manual"

        ' If the command is neither value, KeywordSource keeps its value from an earlier run.
        If UrlResearch_Command_Interface_CmbCommandUrlResearch_Get() = "Manual" Then
            _state.KeywordSource = "Manual"
        ElseIf UrlResearch_Command_Interface_CmbCommandUrlResearch_Get() = "Within Category" Then
            _state.KeywordSource = "Within Category"
        End If

        ' The mode sets how many engines each keyword is tried on: "Manual" gives 3, "Check All"
        ' gives 2, and "Check First", "Uncompleted" or "Expired" give 1.
        If UrlResearch_Interface_cmbValue2UrlResearch_Get() = "Manual" Then
            _state.SearchEngineCount = 3
        ElseIf UrlResearch_Interface_cmbValue2UrlResearch_Get() = "Check All" Then
            _state.SearchEngineCount = 2
        Else
            _state.SearchEngineCount = 1
        End If

        Dim blnCase1 As Boolean = UrlResearch_Interface_cmbValue2UrlResearch_Get() = "Check All"
        Dim blnCase2 As Boolean = UrlResearch_Interface_cmbValue2UrlResearch_Get() = "All"
        Dim blnCase3 As Boolean = UrlResearch_Interface_cmbValue2UrlResearch_Get() = "Check First"

        ' If "Manual" is selected, none of these branches runs, and SearchResultTag keeps its earlier
        ' value.
        If blnCase1 Or blnCase2 Or blnCase3 Then
            SearchResultTag = _state.CacheTags(0)
        ElseIf UrlResearch_Interface_cmbValue2UrlResearch_Get() = "Uncompleted" Then
            SearchResultTag = _state.CacheTags(1)
        ElseIf UrlResearch_Interface_cmbValue2UrlResearch_Get() = "Expired" Then
            SearchResultTag = _state.CacheTags(2)
        End If

        ' CLng throws if the selected page value is not numeric, so a page count must be selected
        ' before this runs.
        SearchPageCount = CLng(UrlResearch_Interface_cmbValue4UrlResearch_Get())
        UrlResearch_GetSearchEngineResults_Process_EmptyTable()

        UrlResearch_GetSearchEngineResults_Process_SetKeywordList()

        If IsNothing(SearchKeywords) Then
            MsgBox("No keyword list is available.", MsgBoxStyle.OkOnly)
        ElseIf SearchKeywords.Length = 0 Then
            MsgBox("No keywords were found.", MsgBoxStyle.OkOnly)
        Else
            UrlResearch_GetSearchEngineResults_Process_Start()
        End If
    End Sub

    Public Sub UrlResearch_GetSearchEngineResults_Process_Initialize()
        UrlResearch_GetSearchEngineResults_Interface_chkClean_Fill(True)
    End Sub

    ''' <summary>
    ''' Called before the keyword list is built, so tblKeywordSearchEngine is handled ahead of each
    ''' new run.
    ''' </summary>
    Public Sub UrlResearch_GetSearchEngineResults_Process_EmptyTable()
        Dim strSQL As String

        strSQL = "select * from tblKeywordSearchEngine"
        Db_Data_Execute("delete from tblKeywordSearchEngine", strSQL)
    End Sub

    ''' <summary>
    ''' Indices start at -1 because each Iterate method increments before comparing, so the first
    ''' keyword, engine and page are all index 0. ResearchDoneFlag is cleared for the new run.
    ''' </summary>
    Public Sub UrlResearch_GetSearchEngineResults_Process_Start()
        _state.SearchKeywordIndex = -1
        _state.SearchEngineIndex = -1
        _state.SearchPageIndex = -1
        _state.ResearchDoneFlag = 0
        UrlResearch_GetSearchEngineResults_Process_IterateKeyword()
    End Sub

    Public Sub UrlResearch_GetSearchEngineResults_Process_SetKeywordList()
        Dim lngKeywordTypeID As Long

        Dim strSQL As String

        ' The list and the count are reset together so that SearchKeywordCount matches the entries
        ' added below. A KeywordSource other than the two cases leaves both empty.
        Array_Clear(SearchKeywords)
        SearchKeywordCount = 0

        Select Case _state.KeywordSource
            Case "Manual"
                ' With no text entered, nothing is added and SearchKeywordCount stays 0.
                If Len(UrlResearch_Interface_cmbValue1UrlResearch_Get()) > 0 Then
                    Array_Add(SearchKeywords, UrlResearch_Interface_cmbValue1UrlResearch_Get())
                    SearchKeywordCount = 1
                End If
            Case "Within Category"
                ' The category name chosen in the first list is turned into its type ID, which
                ' goes straight into the query. Rows come back in KeywordClassificationID order.
                lngKeywordTypeID = KeywordType_Helper_GetKeywordTypeIdFromKeywordType(UrlResearch_Interface_cmbValue1UrlResearch_Get())
                strSQL = "select * from tblKeywordClassification where KeywordTypeID = " & lngKeywordTypeID & " order by KeywordClassificationID"
                Db_Data_Execute("delete from tblKeyword", strSQL)

                If Global.Support.Database.ResultTable.Rows.Count > 0 Then
                    For intKeywordIndex As Integer = 0 To Global.Support.Database.ResultTable.Rows.Count - 1
                        If Not IsDBNull(Global.Support.Database.ResultTable.Rows(intKeywordIndex)("Keyword")) Then
                            Array_Add(SearchKeywords, CStr(Global.Support.Database.ResultTable.Rows.Item(intKeywordIndex)("Keyword")))
                            ' Counted only for non-null keywords, so the count equals the number
                            ' of entries added.
                            SearchKeywordCount += 1
                        End If
                    Next
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Outer level of the walk: advances to the next keyword and starts its engine loop. When no
    ''' keywords are left it does nothing, which ends the walk.
    ''' </summary>
    Public Sub UrlResearch_GetSearchEngineResults_Process_IterateKeyword()
        _state.SearchKeywordIndex += 1

        ' Iteration stops once the keyword index reaches SearchKeywordCount. A SearchKeywordCount of 0
        ' ends it on the first call.
        If _state.SearchKeywordIndex < SearchKeywordCount Then
            UrlResearch_GetSearchEngineResults_Process_UpdateProgress()
            UrlResearch_GetSearchEngineResults_Process_IterateSearchEngine()
        End If
    End Sub

    Public Sub UrlResearch_GetSearchEngineResults_Process_IterateSearchEngine()
        _state.SearchEngineIndex += 1

        ' SearchEngineCount bounds the engine index. "Check All" sets it to 2, so engines 0 and 1 are
        ' tried for each keyword.
        If _state.SearchEngineIndex < _state.SearchEngineCount Then
            UrlResearch_GetSearchEngineResults_Process_SetSearchEngine()
            UrlResearch_GetSearchEngineResults_Process_UpdateProgress()
            UrlResearch_GetPageResults_Process_IteratePage()
        Else
            ' Reset to -1 so the next keyword starts again at engine 0.
            _state.SearchEngineIndex = -1
            UrlResearch_GetSearchEngineResults_Process_IterateKeyword()
        End If
    End Sub

    ''' <summary>
    ''' Inner level of the walk: hands each page to Process_Go. Example: 2 keywords, "Check All" (2
    ''' engines) and 3 pages give 2 × 2 × 3 = 12 combinations of keyword, engine and page.
    ''' </summary>
    Public Sub UrlResearch_GetPageResults_Process_IteratePage()
        _state.SearchPageIndex += 1

        ' Pages run 0 to SearchPageCount - 1. The page list offers 1 to 10, so choosing 3 gives pages
        ' 0, 1 and 2.
        If _state.SearchPageIndex < SearchPageCount Then
            UrlResearch_GetSearchEngineResults_Process_UpdateProgress()
            UrlResearch_GetSearchEngineResults_Process_Go()
        Else
            ' Reset to -1 so the next engine starts at page 0 before control moves up a level.
            _state.SearchPageIndex = -1
            UrlResearch_GetSearchEngineResults_Process_IterateSearchEngine()
        End If
    End Sub

End Class
End Namespace
