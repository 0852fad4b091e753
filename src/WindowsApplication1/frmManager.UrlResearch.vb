' Loads records from an SQLite database into a DataTable shown in a grid, filters and orders them
' from combo-box choices, writes row changes back through Db_Data_Execute, and sends a selected
' row's value to the embedded browser. UrlResearch_Process_Initialize must run first: it loads the
' table, binds and configures the grid columns, seeds the list-by combo, refills, and then starts
' the other UrlResearch initializers. ResearchTable, MergeText, the shared command and
' _state.Adapter carry state between these methods. Each refill replaces the DataTable object, so
' the grid is rebound after every fill.
Imports Mono.Data.Sqlite
Imports Support

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bound to ResultsGrid as its data source. UrlResearch_Process_Fill replaces this object, so a
    ''' reference taken before a refill points at a table the grid no longer shows.
    ''' </summary>
    Private ResearchTable As DataTable
    ''' <summary>
    ''' Read only in UrlResearch_Process_Fill, where matching a fixed text adds the search-term
    ''' clause to the query.
    ''' </summary>
    Private MergeText As String

    Private Sub OnNavigateClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AbortButton.Click
        Dim Source As String = Nothing
        ' CurrentRow must be set, or this line throws.
        Source = CStr(ResultsGrid.CurrentRow.Cells(AssemblyResolver.ComposeText(3, 4L, 1261706193)).Value)
        ' Substring(0, 4) throws for values shorter than four characters. A value that does not
        ' already begin with the fixed four-character text gets a fixed prefix before navigation.
        If Source.Substring(0, 4) <> AssemblyResolver.ComposeText(3, 4L, 1261699545) Then
            Source = AssemblyResolver.ComposeText(8, 3L, 1261712871) & Source
        End If
        UrlResearch_View_Process_Navigate(Source)
    End Sub

    Public Sub UrlResearch_Process_Initialize()
        ' Loading the table first gives the grid real columns, so the column lookups below can
        ' find them by name.
        UrlResearch_Data_Open()
        Me._state.SearchEngineUrl = AssemblyResolver.ComposeText(0, 15L, 1261712607)
        GetBrowser().ScriptErrorsSuppressed = True
        ResultsGrid.DataSource = Me.ResearchTable
        ResultsGrid.Columns(AssemblyResolver.ComposeText(4, 10L, 1261699111)).Visible = False
        ResultsGrid.Columns(AssemblyResolver.ComposeText(6, 12L, 1261706196)).Width = 300
        ResultsGrid.Columns(AssemblyResolver.ComposeText(2, 9L, 1261705097)).Width = 200
        ResultsGrid.Columns(AssemblyResolver.ComposeText(6, 14L, 1261705089)).HeaderText = AssemblyResolver.ComposeText(0, 9L, 1261705104)
        ResultsGrid.Columns(AssemblyResolver.ComposeText(8, 14L, 1261706202)).HeaderText = AssemblyResolver.ComposeText(8, 0L, 1261706195)
        ResultsGrid.Columns(AssemblyResolver.ComposeText(5, 13L, 1261705102)).HeaderText = AssemblyResolver.ComposeText(7, 0L, 1261705186)
        ResultsGrid.Columns(AssemblyResolver.ComposeText(5, 4L, 1261699375)).HeaderText = AssemblyResolver.ComposeText(6, 6L, 1261699124)
        ResultsGrid.Columns(AssemblyResolver.ComposeText(2, 4L, 1261699384)).HeaderText = AssemblyResolver.ComposeText(3, 8L, 1261699073)
        ' -1 is outside the 0-based index range, so no search engine counts as chosen at start.
        Me._state.SearchEngineIndex = -1
        Me._state.CacheTags(0) = AssemblyResolver.ComposeText(7, 2L, 1261699084)
        Me._state.CacheTags(1) = AssemblyResolver.ComposeText(2, 3L, 1261699088)
        Me._state.CacheTags(2) = AssemblyResolver.ComposeText(5, 1L, 1261699103)
        UrlResearch_Interface_cmbListBy_Add(AssemblyResolver.ComposeText(2, 4L, 1261706201))
        UrlResearch_Interface_cmbListBy_Add(AssemblyResolver.ComposeText(7, 1L, 1261705186))
        UrlResearch_Interface_cmbListBy_Add(AssemblyResolver.ComposeText(7, 3L, 1261699125))
        UrlResearch_Interface_cmbListBy_Add(AssemblyResolver.ComposeText(5, 12L, 1261699079))
        ' The list-by combo is set before the fill because UrlResearch_Process_Fill reads its text
        ' to choose the ordering.
        UrlResearch_Interface_cmbListBy_Fill(AssemblyResolver.ComposeText(3, 9L, 1261705190))
        UrlResearch_Process_Fill()
        ' The remaining initializers run only after the grid is bound and filled.
        UrlResearch_GetSearchEngineResults_Process_Initialize()
        ResetState()
        UrlResearch_Resize_Process_Initialize()
        UrlResearchTimer_Process_Initialize()
        UrlResearch_Command_Process_Initialize()
        UrlResearch__Others_Command_Process_Initialize()
        UrlResearch_Scrape_Process_Initialize()
    End Sub

    Public Sub UrlResearch_Process_Clear()
        ' Each of the four value combos is first filled with a fixed text and then cleared.
        UrlResearch_Interface_cmbValue1UrlResearch_Fill(AssemblyResolver.ComposeText(6, 13L, 1261713082))
        UrlResearch_Interface_cmbValue2UrlResearch_Fill(AssemblyResolver.ComposeText(6, 1L, 1261713082))
        UrlResearch_Interface_cmbValue3UrlResearch_Fill(AssemblyResolver.ComposeText(4, 6L, 1261713080))
        UrlResearch_Interface_cmbValue4UrlResearch_Fill(AssemblyResolver.ComposeText(5, 8L, 1261713081))
        UrlResearch_Interface_cmbValue1UrlResearch_Clear()
        UrlResearch_Interface_cmbValue2UrlResearch_Clear()
        UrlResearch_Interface_cmbValue3UrlResearch_Clear()
        UrlResearch_Interface_cmbValue4UrlResearch_Clear()
    End Sub

    Public Sub UrlResearch_Process_Fill()
        Dim sFilter As String = Nothing
        ' A new table drops the columns and rows of the previous query instead of merging into
        ' them.
        Me.ResearchTable.Dispose()
        Me.ResearchTable = New DataTable
        sFilter = AssemblyResolver.ComposeText(4, 14L, 1261699175)
        If (Me.MergeText = AssemblyResolver.ComposeText(5, 13L, 1261699405)) Then
            ' Doubling each apostrophe keeps the typed search text inside its quoted SQL literal.
            ' For example, O'Brien becomes O''Brien.
            sFilter = (sFilter & AssemblyResolver.ComposeText(2, 1L, 1261700721) & Replace(FunctionSearch_Interface_cmbSearchResearch_Get(), "'", "''") & AssemblyResolver.ComposeText(3, 7L, 1261704541))
        End If
        ' At most one ordering clause is appended. If the combo text matches none of the four
        ' texts, the base query runs as it is.
        If (UrlResearch_Interface_cmbListBy_Get() = AssemblyResolver.ComposeText(3, 11L, 1261706200)) Then
            sFilter = (sFilter & AssemblyResolver.ComposeText(7, 9L, 1261699141))
        ElseIf (UrlResearch_Interface_cmbListBy_Get() = AssemblyResolver.ComposeText(6, 12L, 1261705187)) Then
            sFilter = (sFilter & AssemblyResolver.ComposeText(8, 13L, 1261699160))
        ElseIf (UrlResearch_Interface_cmbListBy_Get() = AssemblyResolver.ComposeText(5, 10L, 1261699127)) Then
            sFilter = (sFilter & AssemblyResolver.ComposeText(1, 8L, 1261699243))
        ElseIf (UrlResearch_Interface_cmbListBy_Get() = AssemblyResolver.ComposeText(0, 8L, 1261699074)) Then
            sFilter = (sFilter & AssemblyResolver.ComposeText(3, 13L, 1261699212))
        End If
        Me.ResearchTable.Clear()
        Me.command.CommandText = sFilter
        Me._state.Adapter.SelectCommand = Me.command
        Me._state.Adapter.SelectCommand.ExecuteNonQuery()
        Me._state.Adapter.Fill(Me.ResearchTable)
        ' Rebinding is required because ResearchTable is now a different object from the one the
        ' grid held.
        ResultsGrid.DataSource = Me.ResearchTable
        UrlResearch_Edit_Interface_dgResearch_Fill()
        UrlResearch_RecordCount_lblResearch_Fill()
    End Sub

    Public Sub UrlResearch_Process_Output()
        Dim sOutputInputScriptName As String = Nothing
        ' Concatenates one column's value for each checked row, and each value is followed by a
        ' fixed separator. Rows "a" and "b" give "a" + sep + "b" + sep. With no checked rows, the
        ' string stays Nothing.
        For mRow As Integer = 0 To ResultsGrid.Rows.Count - 1
            If ResultsGrid.Rows(mRow).Cells(AssemblyResolver.ComposeText(7, 1L, 1261705088)).Value = True Then
                sOutputInputScriptName = (sOutputInputScriptName & ResultsGrid.Rows(mRow).Cells(AssemblyResolver.ComposeText(6, 6L, 1261706196)).Value & AssemblyResolver.ComposeText(5, 4L, 1261699225))
            End If
        Next

        OutputInput_Interface_txtOutputInput_Fill(sOutputInputScriptName)
        OutputInput_Interface_lblLineOutputInput_Fill()
    End Sub

    Public Sub UrlResearch_Process_SelectAll(ByVal bSelected As Boolean)
        Dim sWhere As String = Nothing
        ' CStr on a Boolean gives "True" or "False", and that text is appended to the fixed
        ' clause.
        sWhere = (AssemblyResolver.ComposeText(8, 6L, 1261699311) & CStr(bSelected))
        Db_Data_Execute(AssemblyResolver.ComposeText(4, 11L, 1261713341), sWhere)
    End Sub

    Public Sub UrlResearch_Process_UpdateCellValueChange()
        Dim sWhere As String = Nothing
        ' Builds the clause from two cells of the current row, with apostrophes doubled in each
        ' value.
        sWhere = (AssemblyResolver.ComposeText(6, 10L, 1261699297) & Replace(Convert.ToString(ResultsGrid.CurrentRow.Cells(AssemblyResolver.ComposeText(4, 7L, 1261705091)).Value), "'", "''") & AssemblyResolver.ComposeText(0, 12L, 1261699278) & Replace(Convert.ToString(ResultsGrid.CurrentRow.Cells(AssemblyResolver.ComposeText(6, 5L, 1261699109)).Value), "'", "''"))
        Db_Data_Execute(AssemblyResolver.ComposeText(7, 14L, 1261713342), sWhere)
    End Sub

    Public Sub UrlResearch_Data_Open()
        Dim sSql As Object
        ' Fills ResearchTable from a fixed query without rebinding the grid. Initialize binds it
        ' just afterward.
        Me.ResearchTable.Clear()
        sSql = AssemblyResolver.ComposeText(0, 12L, 1261702947)
        Me.command.CommandText = sSql
        Me._state.Adapter.SelectCommand = Me.command
        Me._state.Adapter.SelectCommand.ExecuteNonQuery()
        Me._state.Adapter.Fill(Me.ResearchTable)
    End Sub

    Public Sub UrlResearch_Interface_wbResearch_Navigate(ByVal sUrl As String)
        GetBrowser().Navigate(sUrl)
    End Sub

    Public Sub UrlResearch_Edit_Interface_dgResearch_Fill()
        ResultsGrid.Show()
    End Sub

    Public Sub UrlResearch_Edit_Interface_dgResearch_ScrollToRow()
        ' ScrollRowIndex must be a valid row index, 0 up to Rows.Count - 1. Anything else throws.
        ResultsGrid.Rows(CInt(Me._state.ScrollRowIndex)).Selected = True
        ' Scrolls so the selected row is the first one visible.
        ResultsGrid.FirstDisplayedScrollingRowIndex = CInt(Me._state.ScrollRowIndex)
        ' Repaints the grid at once instead of waiting for the next paint cycle.
        ResultsGrid.Update()
    End Sub

    Public Sub UrlResearch_RecordCount_lblResearch_Fill()
        ' Shows the row count followed by a fixed suffix. A 12-row table gives "12" plus the
        ' suffix.
        GetTitleLabel2().Text = (Me.ResearchTable.Rows.Count & AssemblyResolver.ComposeText(8, 14L, 1261704396))
    End Sub

    Private Sub OnCategorySelectChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TargetCombo.SelectedIndexChanged
        ' Category changes are acted on only while the command combo holds this fixed text.
        If (UrlResearch_Command_Interface_CmbCommandUrlResearch_Get() = AssemblyResolver.ComposeText(7, 13L, 1261702929)) Then
            UrlResearch_Move_Event_HandleCategorySelect()
        End If
    End Sub
End Class
End Namespace
