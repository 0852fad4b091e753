' Runs a paged scrape through the form's embedded browser, along with related cleanup of stored
' web addresses. Event_Scrape validates the four combo values, stores the command, template and
' page range in the shared _state, clears the results, then Process_Start requests the first page.
' Each later page is requested from Process_React, which collects the page's links and either
' navigates onward or, when the counter meets the end page, finishes once under ResearchDoneFlag.
' The remaining routines query [sbk-web_address] through _state.Adapter and the shared command, or
' pass SQL to Db_Data_Execute.
Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

#Region " User Defined Variables "


#End Region

    ''' <summary>
    ''' Page URL pattern taken from value 1; every "{keyword}" in it is replaced by the current page
    ''' number before each navigation.
    ''' </summary>
    Private ScrapeUrlTemplate As String

    Public Sub UrlResearch_Scrape_Event_Scrape()
        If (Me.UrlResearch_Scrape_Helper_IsValid() = False) Then
            Exit Sub
        End If

        If (UrlResearch_Command_Interface_CmbCommandUrlResearch_Get() = "scrape") Then
            Me._state.ScrapePage = CLng(UrlResearch_Interface_cmbValue3UrlResearch_Get())
            Me._state.ScrapeEndPage = CLng(UrlResearch_Interface_cmbValue4UrlResearch_Get())
        End If
        Me._state.ResearchCommand = UrlResearch_Command_Interface_CmbCommandUrlResearch_Get()

        ScrapeUrlTemplate = UrlResearch_Interface_cmbValue1UrlResearch_Get()

        ' The table is emptied and redisplayed before scraping, so links from an earlier run are
        ' not mixed with the new ones.
        Me.UrlResearch_GetSearchEngineResults_Process_EmptyTable()
        Me.UrlResearch_Process_Fill()
    
        Me.UrlResearch_Scrape_Process_Start()

        ' Navigate returns without waiting for the page, so this selection and fill run after only
        ' the first request; later pages come in through Process_React.
        Me.UrlResearch_Process_SelectAll(True)
        Me.UrlResearch_Process_Fill()
    End Sub

    Public Sub _UrlResearch_Scrape_()

    End Sub

    Public Sub UrlResearch_Scrape_Process_Initialize()
        ' Script errors on scraped pages are suppressed so they do not raise dialogs in the middle
        ' of the navigation chain.
        GetBrowser().ScriptErrorsSuppressed = True
        Return

    End Sub

    ''' <summary>
    ''' Fills value 3 and value 4 with the page choices 0 to 100, which is 101 entries each, then
    ''' shows EnableOption.
    ''' </summary>
    Sub UrlResearch_Scrape_Process_FillOpt()
        UrlResearch_Interface_cmbValue3UrlResearch_Fill("99999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999999")
        UrlResearch_Interface_cmbValue3UrlResearch_Clear()

        Dim i As Integer = 0
        For i = 0 To 100
            UrlResearch_Interface_cmbValue3UrlResearch_Add(i.ToString)
        Next

        UrlResearch_Interface_cmbValue4UrlResearch_Fill("9999999")
        UrlResearch_Interface_cmbValue4UrlResearch_Clear()

        Dim ii As Integer = 0
        For ii = 0 To 100
            UrlResearch_Interface_cmbValue4UrlResearch_Add(ii.ToString)
        Next

        EnableOption.Visible = True
    End Sub

    Public Sub UrlResearch_Scrape_Process_Start()
        ' Both values are parsed whatever the command, so validation checks them for every command.
        Me._state.ScrapePage = CLng(UrlResearch_Interface_cmbValue3UrlResearch_Get())
        Me._state.ScrapeEndPage = CLng(UrlResearch_Interface_cmbValue4UrlResearch_Get())

        UrlResearch_Scrap_Process_IteratePage()

    End Sub

    Public Sub UrlResearch_Scrap_Process_IteratePage()
        ' The counter is advanced before navigating, so the starting value names the page just
        ' before the first one fetched; from 0 to 3, pages 1, 2 and 3 are requested.
        Me._state.ScrapePage = Me._state.ScrapePage + 1

        Dim sUrl As String = ScrapeUrlTemplate.Replace("{keyword}", Me._state.ScrapePage.ToString())

        GetBrowser().Navigate(sUrl)
        Me.GetInfoLabel().Text = "Scraping... " + Me._state.ScrapePage.ToString() + " of total " & Me._state.ScrapeEndPage
    End Sub

    ''' <summary>
    ''' Handles a loaded page by adding its links, then chains the next navigation. With start 0 and
    ''' end 2, page 1 is fetched, 1 &lt; 2 requests page 2, and 2 = 2 finishes. If the start is
    ''' already at or above the end, for example 5 to 2, page 6 is fetched and neither branch runs,
    ''' so no completion message appears.
    ''' </summary>
    Public Sub UrlResearch_Scrape_Process_React()

        Me.UrlResearch_GetSearchEngineResults_Process_GetLinks()
        Me.UrlResearch_Process_Fill()

        If Me._state.ScrapePage < Me._state.ScrapeEndPage Then
            Me.UrlResearch_Scrap_Process_IteratePage()
        ElseIf Me._state.ScrapePage = Me._state.ScrapeEndPage Then
            ' ResearchDoneFlag lets the completion steps and message run once per flag value of 0, even
            ' if this is reached again with equal counters.
            If Me._state.ResearchDoneFlag = 0 Then
                Me._state.ResearchDoneFlag = 1
                Me.UrlResearch_Process_SelectAll(True)
                Me.UrlResearch_Process_Fill()
                MsgBox("scrape completed")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows one message for the first failing check and returns False. Values 1 and 2 must be
    ''' non-empty, then values 3 and 4 must pass IsNumeric so the later CLng conversions can read
    ''' them.
    ''' </summary>
    Function UrlResearch_Scrape_Helper_IsValid() As Boolean
        Dim blnValid As Boolean = True

        If (UrlResearch_Interface_cmbValue1UrlResearch_Get() = "") Then
            MsgBox("input empty")
            blnValid = False
        ElseIf (UrlResearch_Interface_cmbValue2UrlResearch_Get() = "") Then
            MsgBox("input empty")
            blnValid = False
        Else
            If Not IsNumeric(UrlResearch_Interface_cmbValue3UrlResearch_Get()) Then
                MsgBox("no from page")
                blnValid = False
            ElseIf Not IsNumeric(UrlResearch_Interface_cmbValue4UrlResearch_Get()) Then
                MsgBox("no end page")
                blnValid = False
            End If
        End If

        Return blnValid
    End Function

    ''' <summary>
    ''' Refills UrlTable with the addresses stored under currentId, then sets processed_code to 10
    ''' on scraper_results2 rows matching each address.
    ''' </summary>
    Sub UrlResearch_Process_UniqueEntry_Start()
        Me._state.UrlTable.Clear()
        Dim sSql = String.Concat("select * from [sbk-web_address] where sbk_ID= ", currentId.ToString())
        Me.command.CommandText = sSql
        Me._state.Adapter.SelectCommand = command
        Me._state.Adapter.Fill(Me._state.UrlTable)

        Dim index As Integer = 0
        For index = 0 To Me._state.UrlTable.Rows.Count - 1
            ' The pattern is the stored value, with no wildcards added. Quotes are doubled before it
            ' is embedded.
            sSql = Me._state.UrlTable.Rows.Item(index).Item("sbk-web_address").ToString
            ' Any % or _ already inside the address still acts as a LIKE wildcard.
            Db_Data_Execute(Support.AssemblyResolver.ComposeText(0, 9L, 1261713330), "update scraper_results2 set processed_code = 10 where address like'" + CStr(sSql).Replace("'", "''") + "'")
        Next

    End Sub

    Public Sub UrlResearch_Process_UniqueUrl_Start()
        Dim sSql = "delete from [sbk-web_address] where [sbk-web_address] like '%-------------------%'"
        Db_Data_Execute(Support.AssemblyResolver.ComposeText(0, 9L, 1261713330), sSql)

        Me._state.UrlTable.Clear()
        Dim index As Integer = 0

        sSql = "select * from [sbk-web_address]"
        Me.command.CommandText = sSql
        Me._state.Adapter.SelectCommand = command
        Me._state.Adapter.Fill(Me._state.UrlTable)

        Dim arrService As String() = New String() {}
        Dim mx As Integer = Me._state.UrlTable.Rows.Count - 1
        For index = 0 To mx

            Dim sAddress As String = CStr(Me._state.UrlTable.Rows(index)("sbk-web_address"))

            sAddress = sAddress.Replace("www.", "")
            sAddress = sAddress.Replace("http://", "")
            sAddress = sAddress.Replace("ftp://", "")

         
            Dim arrParts As String()


            arrParts = sAddress.Split("/"c)

            ' The array grows by one slot per row, so each host's index matches its row index.
            ReDim Preserve arrService(index)

            arrService(index) = arrParts(0)

       

        Next

        Dim bln As Boolean
        Dim i As Long
        Dim arr(0) As String

        ' Each host is searched with a contains pattern after its quotes are doubled, and the
        ' match count is then read from Support.Database.ResultTable.
        For index = 0 To arrService.Length - 1
            bln = False
            sSql = "select * from [sbk-web_address] where [sbk-web_address] like '%" + arrService(index).Replace("'", "''") + "%'"
            Db_Data_Execute(Support.AssemblyResolver.ComposeText(8, 5L, 1261713311), sSql)
            If Support.Database.ResultTable.Rows.Count = 0 Then
                Dim str As String = "select * from [sbk-web_address] where [sbk-web_address] like '%" + arrService(index).Replace("'", "''") + "%'"
                Db_Data_Execute(Support.AssemblyResolver.ComposeText(8, 5L, 1261713311), str)
            End If
        Next

    End Sub

    Public Sub UrlResearch__Others_View_Event_ViewUrl()
        ' The grid's current row index is saved in _state before the view routine runs, so that
        ' routine can tell which row was chosen.
        Me._state.ViewRowIndex = Me.ResultsGrid.CurrentRow.Index
        UrlResearch_View_Process_ViewUrl() 
    End Sub


End Class
End Namespace
