Imports System.Text.RegularExpressions
Imports Support

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits Form

    ''' <summary>
    ''' Reads a loaded results page, filters each candidate link and writes the ones that pass to
    ''' the database. GetLinksRegExYahoo finds result headings with a pattern and cleans each match
    ''' through Process_Clean. It then requires IsValid and absence from both the exclude list and
    ''' the Results table before InsertToTable stores the link. Each check and insert goes through
    ''' Db_Data_Execute and reads its answer from Database.ResultTable, so a check must read that
    ''' table before the next query replaces it. LinksPageIndex holds the page index that Process_Go
    ''' sets when it opens a page.
    ''' </summary>
    Private LinksPageIndex As Long

#Region "UrlResearch_GetSearchEngineResults_Process_GetLinksRegEx"

    Public Sub UrlResearch_GetSearchEngineResults_Process_GetLinksRegExYahoo()
        Dim sContentYahoo As String

        sContentYahoo = GetBrowser().Document.Body.InnerHtml
        ' Without RegexOptions.Singleline the dots cannot cross a line break, so a heading and its
        ' anchor must sit on one line of the body HTML to match.
        Dim sRegexText As String = "<h3.*?<a href=""(.*?(?=""))"".*?>(.*?)(?=</a>)"
        Dim oRegEx As New Regex(sRegexText)
        Dim Results As MatchCollection = oRegEx.Matches(sContentYahoo)

        Dim iResultsCount As Integer = Results.Count

        If iResultsCount > 0 Then
            Dim sResult As Match
            For Each sResult In Results

                ' The whole match, tags included, is used rather than the captured href or
                ' anchor-text groups, so these replacements work on the raw HTML fragment.
                Dim sUrl As String = sResult.Value.Replace("<b>", "")
                sUrl = sUrl.Replace("http:/", "")
                sUrl = sUrl.Replace("</b>...", "")
                sUrl = sUrl.Replace(AssemblyResolver.ComposeText(8, 6L, 1261701796), AssemblyResolver.ComposeText(0, 15L, 1261712835))
                sUrl = UrlResearch_GetSearchEngineResults_Process_Clean(sUrl)

                ' When the base option is checked, the link is reduced to its keyword here, before
                ' validation, so the checks and the insert both use the reduced form.
                If UrlResearch_Interface_chkBase_Get() = True Then
                    sUrl = TextResources.ExtractKeyword(sUrl)
                End If

                sUrl = sUrl.Replace(AssemblyResolver.ComposeText(6, 2L, 1261713328), "")

                ' Every one of the four tests runs even after an earlier one fails, so the
                ' exclude-list and Results queries are executed for each match.
                Dim bValid As Boolean = Not AssemblyResolver.CompareText(sResult.Value, AssemblyResolver.ComposeText(5, 13L, 1261701811), "Ɠ"c, 498) And UrlResearch_GetSearchEngineResults_Process_IsValid(sUrl) And Not UrlResearch_GetSearchEngineResults_Process_IsAvailableInResultsInExcludeList(sUrl) And Not UrlResearch_GetSearchEngineResults_Process_IsAvailableInResults(sUrl)
                If bValid = True Then
                    UrlResearch_GetSearchEngineResults_Process_InsertToTable(sUrl)
                End If

            Next
        End If

    End Sub

#End Region

#Region "UrlResearch_GetSearchEngineResults_Process_IsValid"

    ''' <summary>
    ''' The result starts as True and only the early Returns set it to False. Rejected input is text
    ''' that is empty, longer than 240 characters, equal to "search?" in any case, or that contains
    ''' any ExcludeWords entry.
    ''' </summary>
    Function UrlResearch_GetSearchEngineResults_Process_IsValid(ByVal sUrl As String) As Boolean
        UrlResearch_GetSearchEngineResults_Process_IsValid = True
        ' In VB, Nothing = "" is True, so a Nothing argument returns False here before ToLower is
        ' reached.
        If sUrl = "" Or IsNothing(sUrl) Or IsNothing(sUrl) Then Return False
        ' For example, a 241-character link is rejected and a 240-character link goes on to the
        ' exclude test.
        If sUrl.Length > 240 Then Return False
        If sUrl.ToLower = "search?" Then Return False

        If Not IsNothing(_state.ExcludeWords) Then
            ' The text is lowercased but the ExcludeWords entries are not, so an entry only
            ' matches where its own letters match the lowercased text.
            sUrl = sUrl.ToLower
            Dim cMotClé As Integer = 0
            For cMotClé = 0 To _state.ExcludeWords.Length - 1
                If sUrl.Contains(_state.ExcludeWords(cMotClé)) Then
                    Return False
                End If
            Next
        End If
    End Function
#End Region
#Region "UrlResearch_GetSearchEngineResults_Process_Clean"

    Function UrlResearch_GetSearchEngineResults_Process_Clean(ByVal sUrl As String) As String
        sUrl = TextResources.NormalizeText(sUrl)
        Return sUrl
    End Function
#End Region

#Region "UrlResearch_GetSearchEngineResults_Process_GetUnique"

    ''' <summary>
    ''' SELECT DISTINCT rebuilds Results from ResultsDups, so rows that are identical in every
    ''' column collapse into one.
    ''' </summary>
    Public Sub UrlResearch_GetSearchEngineResults_Process_GetUnique()
        Dim dt As New DataTable
        Db_Data_Execute(AssemblyResolver.ComposeText(4, 12L, 1261713299), "Drop Table Results")
        Db_Data_Execute(AssemblyResolver.ComposeText(3, 2L, 1261713283), "SELECT DISTINCT * Into Results FROM ResultsDups")
        For iCount As Integer = 0 To Database.ResultTable.Rows.Count - 1
            Db_Data_Execute(AssemblyResolver.ComposeText(6, 11L, 1261713332), "INSERT INTO " & "Results" & " ( " & "Url" & " ) " & "VALUES  ('" & Replace(Convert.ToString(Database.ResultTable.Rows.Item(iCount).Item("Url")), "'", "''") & "')")
        Next
    End Sub
#End Region

#Region "UrlResearch_GetSearchEngineResults_Process_IsAvailableInResults"
    ''' <summary>
    ''' True when at least one Results row has exactly this Url. Single quotes are doubled so the
    ''' value stays one SQL literal, and O'Hara becomes O''Hara.
    ''' </summary>
    Function UrlResearch_GetSearchEngineResults_Process_IsAvailableInResults(ByVal sUrl As String) As Boolean
        Dim Result As Boolean = False
        Dim sQuery = "Select Url from Results WHERE Url='" & Replace(sUrl, "'", "''") & "'"
        Db_Data_Execute(AssemblyResolver.ComposeText(8, 5L, 1261713311), sQuery)
        Dim iRowCount As Boolean = Database.ResultTable.Rows.Count > 0
        If iRowCount = True Then Result = True
        Return Result
    End Function
#End Region

#Region "UrlResearch_GetSearchEngineResults_Process_IsAvailableInUrl"
    ''' <summary>
    ''' Unlike the Results check, this one compares only the extracted keyword of the link and also
    ''' filters on currentId.
    ''' </summary>
    Function UrlResearch_GetSearchEngineResults_Process_IsAvailableInUrl(ByVal sUrl As String) As Boolean
        Dim Result As Boolean = False

        commandText = AssemblyResolver.ComposeText(1, 1L, 1261701468) & Replace(TextResources.ExtractKeyword(sUrl), "'", "''") & AssemblyResolver.ComposeText(3, 2L, 1261709682) & currentId
        Db_Data_Execute(AssemblyResolver.ComposeText(5, 9L, 1261713298), commandText)
        Dim iRowCount As Boolean = Database.ResultTable.Rows.Count > 0
        If iRowCount = True Then Result = True
        Return Result
    End Function
#End Region

#Region "UrlResearch_GetSearchEngineResults_Process_IsAvailableInResultsInExcludeList"
    ''' <summary>
    ''' This works the same way as the Results check, but against UrlExcludeList.
    ''' </summary>
    Function UrlResearch_GetSearchEngineResults_Process_IsAvailableInResultsInExcludeList(ByVal sUrl As String) As Boolean

        Dim Result As Boolean = False
        Dim sQuery = "Select Url from UrlExcludeList WHERE Url='" & Replace(sUrl, "'", "''") & "'"
        Db_Data_Execute(AssemblyResolver.ComposeText(2, 1L, 1261713301), sQuery)
        Dim iRowCount As Boolean = Database.ResultTable.Rows.Count > 0
        If iRowCount = True Then Result = True
        Return Result
    End Function
#End Region

#Region "UrlResearch_GetSearchEngineResults_Process_InsertToTable"


    ''' <summary>
    ''' The query is built by concatenating fixed fragments with the escaped URL, the current
    ''' keyword, SearchResultTag and LinksPageIndex + 1. SearchKeywordIndex must index into
    ''' SearchKeywords, as it does while a search is running.
    ''' </summary>
    Sub UrlResearch_GetSearchEngineResults_Process_InsertToTable(ByVal sUrl As String)
        Dim oParams = New String() {AssemblyResolver.ComposeText(6, 13L, 1261701621), Replace(sUrl, "'", "''"), AssemblyResolver.ComposeText(8, 11L, 1261704172), SearchKeywords(CInt(_state.SearchKeywordIndex)), AssemblyResolver.ComposeText(3, 15L, 1261704167), SearchResultTag, AssemblyResolver.ComposeText(8, 3L, 1261710757), CStr(LinksPageIndex + 1), AssemblyResolver.ComposeText(8, 4L, 1261710752)}
        Dim query As String = String.Concat(oParams)
        Db_Data_Execute(AssemblyResolver.ComposeText(0, 11L, 1261713330), query)
    End Sub

    ''' <summary>
    ''' This stores the escaped URL with _state.ScrapePage instead of the keyword, tag and page.
    ''' </summary>
    Sub UrlResearch_GetSearchEngineResults_Process_InsertToTableScrape(ByVal sUrl As String)

        Dim oParams = New String() {AssemblyResolver.ComposeText(2, 9L, 1261701176), Replace(sUrl, "'", "''"), AssemblyResolver.ComposeText(3, 11L, 1261710766), CStr(_state.ScrapePage), AssemblyResolver.ComposeText(8, 4L, 1261710752)}
        Dim query As String = String.Concat(oParams)
        Db_Data_Execute(AssemblyResolver.ComposeText(0, 9L, 1261713330), query)
    End Sub

#End Region

#Region "UrlResearch_GetSearchEngineResults_Interface_chkClean"
    Sub UrlResearch_GetSearchEngineResults_Interface_chkClean_Fill(ByVal bValue As Boolean)
        GetEnabledCheck().Checked = bValue
    End Sub
    Function UrlResearch_GetSearchEngineResults_Interface_chkClean_Get() As Boolean
        ' An indeterminate check counts as checked, because any state other than Unchecked returns
        ' True.
        Return GetEnabledCheck().CheckState <> CheckState.Unchecked
    End Function
#End Region

#Region "UrlResearch_Move"
    ''' <summary>
    ''' Both guards must pass before Process_Move runs: the user name must differ from the fixed
    ''' value and the keyword check must succeed.
    ''' </summary>
    Sub UrlResearch_Move_Event_Move()
        If modCommon.sUserName = AssemblyResolver.ComposeText(3, 14L, 1261701227) Then
            Exit Sub
        End If
        If Url_AdminMode_Helper_IsKeywordValid() = False Then
            Exit Sub
        End If

        UrlResearch_Move_Process_Move()

    End Sub

#End Region

#Region "UrlResearch_Move_Process_Fill"

    ''' <summary>
    ''' The list is cleared first, so repeated fills do not stack, and then it takes one column from
    ''' every row that the currentId query returns.
    ''' </summary>
    Sub UrlResearch_Move_Process_Fill()
        UrlResearch_Process_Clear()
        commandText = AssemblyResolver.ComposeText(8, 6L, 1261706261) & currentId & AssemblyResolver.ComposeText(3, 0L, 1261701245)
        Db_Data_Execute(AssemblyResolver.ComposeText(0, 13L, 1261713303), commandText)
        With Database.ResultTable
            Dim i As Integer
            For i = 0 To .Rows.Count - 1
                UrlResearch_Interface_cmbValue1UrlResearch_Add(CStr(.Rows.Item(i).Item(AssemblyResolver.ComposeText(1, 6L, 1261706400))))
            Next
        End With
    End Sub
#End Region

#Region "UrlResearch_Move_Event_HandleCategorySelect"
    ''' <summary>
    ''' The category id is set before FillUrlType runs.
    ''' </summary>
    Sub UrlResearch_Move_Event_HandleCategorySelect()
        TargetCategoryId = Category_Helper_GetCategoryIdFromName(UrlResearch_Interface_cmbValue1UrlResearch_Get())

        UrlResearch_Move_Process_FillUrlType()
    End Sub
#End Region

End Class
End Namespace
