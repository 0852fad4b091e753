Imports Support

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits Form

    ''' <summary>
    ''' Picks the engine for the engine index _state.SearchEngineIndex: index 0 is Google, every later
    ''' index Yahoo, the two engines whose result pages this tab reads.
    ''' </summary>
    Public Sub UrlResearch_GetSearchEngineResults_Process_SetSearchEngine()
        If _state.SearchEngineIndex = 0 Then
            _state.SearchEngineUrl = AssemblyResolver.ComposeText(0, 8L, 1261699400)
        Else
            _state.SearchEngineUrl = AssemblyResolver.ComposeText(3, 11L, 1261699403)
        End If
    End Sub

    ''' <summary>
    ''' Shows which keyword of the list is being searched.
    ''' </summary>
    Public Sub UrlResearch_GetSearchEngineResults_Process_UpdateProgress()
        GetInfoLabel().Text = CStr(_state.SearchKeywordIndex + 1) & " of total " & SearchKeywordCount
    End Sub

    ''' <summary>
    ''' Opens the engine's results for the current keyword. Links are read in
    ''' UrlResearch_GetSearchEngineResults_Process_React, once the page has loaded.
    ''' </summary>
    Public Sub UrlResearch_GetSearchEngineResults_Process_Go()
        ' InsertToTable stores LinksPageIndex + 1, so the links of page 0 are stored as page 1.
        LinksPageIndex = _state.SearchPageIndex
        UrlResearch_Interface_wbResearch_Navigate(_state.SearchEngineUrl & SearchKeywords(CInt(_state.SearchKeywordIndex)))
    End Sub

    ''' <summary>
    ''' Runs for each loaded results page: its links are read with the engine's own pattern, then
    ''' the search goes on.
    ''' </summary>
    Public Sub UrlResearch_GetSearchEngineResults_Process_React()
        If _state.SearchEngineUrl = AssemblyResolver.ComposeText(0, 8L, 1261699400) Then
            UrlResearch_GetSearchEngineResults_Process_GetLinksRegExGoogle()
        Else
            UrlResearch_GetSearchEngineResults_Process_GetLinksRegExYahoo()
        End If
        UrlResearch_GetSearchEngineResults_Process_After()
    End Sub

    ''' <summary>
    ''' Shows the links found so far and opens the next page, engine or keyword. When the last
    ''' keyword is done, SearchKeywordIndex has reached SearchKeywordCount and the results are
    ''' selected once.
    ''' </summary>
    Public Sub UrlResearch_GetSearchEngineResults_Process_After()
        UrlResearch_Process_Fill()
        UrlResearch_GetPageResults_Process_IteratePage()
        ' ResearchDoneFlag is reset by Process_Start, so the completion steps run once per search.
        If _state.SearchKeywordIndex >= SearchKeywordCount And _state.ResearchDoneFlag = 0 Then
            _state.ResearchDoneFlag = 1
            UrlResearch_Process_SelectAll(True)
            UrlResearch_Process_Fill()
        End If
    End Sub

End Class
End Namespace
