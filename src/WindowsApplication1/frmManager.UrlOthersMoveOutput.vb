Imports Support

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    Private enabledCheckBox2 As System.Windows.Forms.CheckBox

    Private TargetCategoryId As Long

    ''' <summary>
    ''' Walks every grid row and acts only on rows whose CheckBoxColumn is True. For each, it builds
    ''' one statement from the row's cells, currentId and _state.TargetUrlTypeId, runs it, then runs
    ''' a second statement keyed by another cell. Url_Others_Move_Event_Move calls
    ''' Url_Others_Move_Process_Set first so that TargetUrlTypeId holds the chosen type.
    ''' </summary>
    Public Sub Url_Others_Move_Process_Move()

        Dim v As Long
        Dim w As String
        Dim x As String
        Dim y As Integer
        Dim z As Integer

        Dim aa As Boolean
        Dim ab As Boolean

        y = 0
        ' An empty grid gives z = -1, so the Do Until test is already true and the loop body never
        ' runs.
        z = GetResultsGrid().Rows.Count - 1

        Do Until y > z

            ' ***********************************************************
            ' recover

            aa = GetResultsGrid().Rows(y).Cells("CheckBoxColumn").Value = True

            If aa Then

                ' A True flag here forces v to -1. Otherwise v is the CmbValue3Column cell, and
                ' CLng throws if that cell is not numeric.
                ab = CBool(GetResultsGrid().Rows(y).Cells(AssemblyResolver.ComposeText(7, 6L, 1261705762)).Value)

                If ab Then
                    v = -1
                Else
                    v = CLng(GetResultsGrid().Rows(y).Cells("CmbValue3Column").Value)
                End If

                ab = CBool(GetResultsGrid().Rows(y).Cells(AssemblyResolver.ComposeText(2, 9L, 1261705782)).Value)

                If ab Then
                    w = AssemblyResolver.ComposeText(4, 15L, 1261699755)
                Else
                    w = CStr(GetResultsGrid().Rows(y).Cells(AssemblyResolver.ComposeText(6, 12L, 1261705778)).Value)
                End If

                ' This check assigns w again, so the result of this pair of branches is the value
                ' the statement below uses.
                ab = CBool(GetResultsGrid().Rows(y).Cells(AssemblyResolver.ComposeText(2, 13L, 1261705782)).Value)

                If ab Then
                    w = AssemblyResolver.ComposeText(1, 8L, 1261699758)
                Else
                    w = CStr(GetResultsGrid().Rows(y).Cells(AssemblyResolver.ComposeText(6, 2L, 1261705778)).Value)
                End If

                ' ***********************************************************
                ' insert

                x = AssemblyResolver.ComposeText(4, 7L, 1261699760) & CStr(currentId) &
                    AssemblyResolver.ComposeText(4, 9L, 1261710342) & CStr(_state.TargetUrlTypeId) &
                    AssemblyResolver.ComposeText(0, 15L, 1261709410) &
                    QuoteCellText(GetResultsGrid().Rows(y).Cells(AssemblyResolver.ComposeText(1, 11L, 1261706195)).Value) &
                    AssemblyResolver.ComposeText(2, 8L, 1261704166) &
                    QuoteCellText(GetResultsGrid().Rows(y).Cells(AssemblyResolver.ComposeText(2, 12L, 1261705097)).Value) &
                    AssemblyResolver.ComposeText(6, 8L, 1261704162) &
                    QuoteCellText(GetResultsGrid().Rows(y).Cells(AssemblyResolver.ComposeText(8, 2L, 1261699362)).Value) &
                    AssemblyResolver.ComposeText(2, 10L, 1261710767) &
                    QuoteCellText(GetResultsGrid().Rows(y).Cells(AssemblyResolver.ComposeText(3, 8L, 1261699385)).Value) &
                    AssemblyResolver.ComposeText(7, 6L, 1261709413) &
                    QuoteCellText(GetResultsGrid().Rows(y).Cells(AssemblyResolver.ComposeText(0, 1L, 1261705208)).Value) &
                    AssemblyResolver.ComposeText(2, 4L, 1261710767) &
                    v &
                    AssemblyResolver.ComposeText(0, 3L, 1261699330) &
                    QuoteCellText(w) &
                    AssemblyResolver.ComposeText(2, 0L, 1261699343) &
                    QuoteCellText(GetResultsGrid().Rows(y).Cells(AssemblyResolver.ComposeText(3, 8L, 1261705192)).Value) &
                    AssemblyResolver.ComposeText(7, 5L, 1261707609)

                ' Text cells and w go through QuoteCellText, which doubles single quotes. v is a
                ' number and is joined without quotes, so -1 appears as written.
                Db_Data_Execute(3, x)

                ' The cell value is joined onto the text as it stands, through string
                ' concatenation.
                x = AssemblyResolver.ComposeText(6, 11L, 1261699345) & GetResultsGrid().Rows(y).Cells(AssemblyResolver.ComposeText(1, 13L, 1261710538)).Value

                ' Runs after the statement above, so for each checked row the first statement
                ' always comes before this one.
                Db_Data_Execute(AssemblyResolver.ComposeText(1, 7L, 1261713281), x)

            End If

            y += 1
        Loop
    End Sub
    ''' <summary>
    ''' Refills the value combo with the results of a query built by substituting TargetCategoryId
    ''' into the composed text. OnOrderCommandChanged calls this when "Move: Url type" is chosen,
    ''' and Set later reads the picked entry.
    ''' </summary>
    Public Sub Url_Others_Move_Process_FillUrlType()

        Dim v As Object
        Dim w As Integer
        Dim x As Integer

        ' ***********************************************************
        ' reset

        Url_Others_Interface_cmbValue1UrlList_Clear()

        ' ***********************************************************
        ' get urls

        v = Common.ReplaceText(AssemblyResolver.ComposeText(1, 11L, 1261706268), CStr(TargetCategoryId), AssemblyResolver.ComposeText(3, 10L, 1261706325), 208, 238)
        ' The query's rows are read back from Database.ResultTable, which this call fills.
        Db_Data_Execute(1, v)

        ' ***********************************************************
        ' loop

        w = 0
        ' No result rows gives x = -1, and the combo is left empty after the Clear above.
        x = Database.ResultTable.Rows.Count - 1

        Do Until w > x
            ' CStr throws if the column holds DBNull for a row.
            Url_Others_Interface_cmbValue1UrlList_Add(CStr(Database.ResultTable.Rows(w).Item(AssemblyResolver.ComposeText(7, 2L, 1261706406))))
            w += 1
        Loop

    End Sub
    ''' <summary>
    ''' Adds the Id1Column text of each checked row whose compared cell equals the composed text.
    ''' Output is not cleared first, so these lines are appended to what it already holds.
    ''' </summary>
    Public Sub Url_Others_Output_Process_OutputNew()

        Dim v As Integer
        Dim w As Integer
        Dim x As Boolean
        Dim y As Boolean

        ' ***********************************************************
        ' loop

        v = 0
        w = GetResultsGrid().Rows.Count - 1

        Do Until v > w

            ' ***********************************************************
            ' recover

            x = CBool(GetResultsGrid().Rows(v).Cells("CheckBoxColumn").Value)

            If x Then

                y = GetResultsGrid().Rows(v).Cells(AssemblyResolver.ComposeText(1, 3L, 1261699441)).Value = AssemblyResolver.ComposeText(2, 1L, 1261704708)

                If y Then

                    ' ***********************************************************
                    ' fill

                    OutputInput_Data_Add(CStr(GetResultsGrid().Rows(v).Cells("Id1Column").Value))

                End If

            End If

            v += 1

        Loop

    End Sub
    ''' <summary>
    ''' Picks the navigation target from the current row according to the command combo text. When
    ''' the combo holds neither "GET" nor "POST", v stays Nothing, and that is what gets passed on.
    ''' </summary>
    Public Sub Url_Others_View_Event_View()

        Dim v As Object
        ' ***********************************************************
        ' navigate

        If Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "GET" Then

            ' CurrentRow is Nothing when the grid has no current row, and reading Cells then
            ' throws.
            v = CStr(GetResultsGrid().CurrentRow.Cells(AssemblyResolver.ComposeText(8, 0L, 1261706202)).Value)

        Else

            If Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "POST" Then
                v = AssemblyResolver.ComposeText(1, 11L, 1261699399) & TextResources.ExtractKeyword(CStr(GetResultsGrid().CurrentRow.Cells(AssemblyResolver.ComposeText(8, 6L, 1261706202)).Value))
            End If

        End If

        UrlResearch_View_Process_Navigate(v)
    End Sub
    ''' <summary>
    ''' Every cell click records the current row index. Only a click in column index 3 writes the
    ''' selection to the database.
    ''' </summary>
    Private Sub OnGridSelectionChanged(ByVal v As Object, ByVal w As System.Windows.Forms.DataGridViewCellEventArgs) Handles ResultsGrid.CellClick

        Dim x As Boolean

        UrlGridRowIndex = GetResultsGrid().CurrentRow.Index

        x = GetResultsGrid().CurrentCell.ColumnIndex = 3

        If x Then Url_Selected_Process_UpdateSelected()

    End Sub
    ''' <summary>
    ''' Stores the opposite of the current CheckBoxColumn value. For example, a cell reading True
    ''' writes False. CStr turns the Boolean into "True" or "False" in the statement text.
    ''' </summary>
    Public Sub Url_Selected_Process_UpdateSelected()

        Dim v As Boolean
        Dim w As String
        Dim x As Boolean

        x = GetResultsGrid().CurrentRow.Cells("CheckBoxColumn").Value = True

        If x Then
            v = False
        Else
            v = True
        End If

        w = "Update Url Set SelectedUrl = " & CStr(v) & " where IdUrl = " & GetResultsGrid().CurrentRow.Cells("IdColumn").Value

        Db_Data_Execute(3, w)

    End Sub
    Private Sub OnBrowserDocumentCompleted(ByVal v As Object, ByVal w As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles Browser.DocumentCompleted

        Dim x As Boolean
        Dim y As Boolean

        x = GetBrowser().ReadyState = WebBrowserReadyState.Complete

        If x Then

            ' A page with frames raises DocumentCompleted once per document. Events whose Url
            ' differs from the browser's own Url are skipped, so the handlers below run only for
            ' the top-level page.
            y = w.Url <> GetBrowser().Url

            If y Then Exit Sub

            y = _state.ResearchCommand = AssemblyResolver.ComposeText(6, 9L, 1261699406)

            If y Then

                UrlResearch_GetSearchEngineResults_Process_React()

            Else
                ' ***********************************************************
                ' scrap

                y = _state.ResearchCommand = "https://www.google.com" Or
                _state.ResearchCommand = "http://www.ebay.com" Or
                _state.ResearchCommand = "http://www.amazon.fr" Or
                _state.ResearchCommand = "http://www.amazon.com" Or
                _state.ResearchCommand = "http://www.bing.com"

                ' The scrape runs before UrlResearch_Process_Fill, so the fill sees what the
                ' scrape produced.
                If y = True Then

                    UrlResearch_Scrape_Process_React()

                    ' ***********************************************************
                    ' fill

                    UrlResearch_Process_Fill()

                End If
            End If

        End If
    End Sub
    Private Sub OnGridCellClick2(ByVal v As Object, ByVal w As System.Windows.Forms.DataGridViewCellEventArgs) Handles ResultsGrid.CellContentClick

    End Sub

End Class
End Namespace
