' Loads, filters and shows keyword records on the manager form, and passes a selected grid row
' back into the edit fields. Keyword_Data_Open builds a SQL query text and fills the shared
' KeywordTable through the shared adapter, and the grid is bound to that table. The query depends
' on currentId and on _state.KeywordTypeId and _state.IsKeywordFilterOn, so these must be set
' before Keyword_Process_Initialize or Keyword_Process_Fill runs. Two helper functions look up
' single values through Db_Data_Execute and read the first row of Support.Database.ResultTable.
Imports Mono.Data.Sqlite

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

#Region "Controls"
    Private urlLabel2 As System.Windows.Forms.Label
#End Region

#Region "Keyword - Global Variables"
#End Region

#Region "Keyword Initialize/Reset"
    Public Sub Keyword_Process_Initialize()
        ' The table is loaded before it is bound, so the grid has the columns that the lookups
        ' below index by position and by name.
        Keyword_Data_Open()
        GetGridView().DataSource = _state.KeywordTable
        ' -
        With GetGridView()
            ' - Hidden Columns
            .Columns(0).Visible = False
            ' Hiding is by position, so the column order of the query result decides which three
            ' fields stay out of view.
            .Columns(1).Visible = False
            .Columns(2).Visible = False
            ' - Widths
            .Columns(Support.AssemblyResolver.ComposeText(6, 11L, 1261705089)).Width = 50
            .Columns(Support.AssemblyResolver.ComposeText(2, 8L, 1261705097)).Width = 200
            ' - Headers
            .Columns(Support.AssemblyResolver.ComposeText(2, 4L, 1261705093)).HeaderText = Support.AssemblyResolver.ComposeText(3, 0L, 1261705107)
            .Columns(Support.AssemblyResolver.ComposeText(6, 10L, 1261705101)).HeaderText = Support.AssemblyResolver.ComposeText(7, 1L, 1261705186)
            .Columns(Support.AssemblyResolver.ComposeText(0, 7L, 1261705195)).HeaderText = Support.AssemblyResolver.ComposeText(8, 15L, 1261705209)
            .Columns(Support.AssemblyResolver.ComposeText(7, 10L, 1261705215)).HeaderText = Support.AssemblyResolver.ComposeText(5, 1L, 1261705157)
            .Columns(Support.AssemblyResolver.ComposeText(7, 14L, 1261705166)).HeaderText = Support.AssemblyResolver.ComposeText(7, 8L, 1261705176)
            .Columns(Support.AssemblyResolver.ComposeText(8, 10L, 1261704750)).HeaderText = Support.AssemblyResolver.ComposeText(4, 11L, 1261704744)
            .Columns(Support.AssemblyResolver.ComposeText(6, 7L, 1261704757)).HeaderText = Support.AssemblyResolver.ComposeText(6, 6L, 1261704762)
        End With
        ' - COMBO BOX - Status
        Keyword_Interface_cmbStatusKeyword_Add(Support.AssemblyResolver.ComposeText(3, 13L, 1261713087))
        Keyword_Interface_cmbStatusKeyword_Add(Support.AssemblyResolver.ComposeText(2, 11L, 1261704708))
        Keyword_Interface_cmbStatusKeyword_Add(Support.AssemblyResolver.ComposeText(3, 10L, 1261704707))
        Keyword_Interface_cmbStatusKeyword_Add(Support.AssemblyResolver.ComposeText(0, 1L, 1261704725))
        ' - Inner Functions
        Keyword_Select_Process_Initialize()
        Keyword_Edit_Process_Initialize()
        Keyword_Report_Process_Initialize()
        Keyword_Others_Process_Initialize()
    End Sub
    Public Sub Keyword_Process_Reset()
        ' -1 is also what Keyword_Helper_GetKeywordTypeId returns when no type matches.
        ' Keyword_Data_Open puts this value into the query as it stands, so after a reset the next
        ' load uses -1 as the type id.
        _state.KeywordTypeId = -1
    End Sub
    Public Sub Keyword_Process_Fill()
        ' KeywordTable is reloaded first, so the grid fill and the record-count label both show
        ' the newly queried rows.
        Keyword_Data_Open()
        Keyword_Interface_dgKeyword_Fill()
        Keyword_RecordCount_lblRecordCountKeyword_Fill()
    End Sub
#End Region

#Region "Keyword Cell"
    Public Sub Keyword_Process_FillNote()
        ' The selected report command is read again in each branch, and the note label gets the
        ' text of the first of seven matching values. When none match, the label keeps its earlier
        ' text.
        If Keyword_Report_Interface_CmbReportCommand_Get() = Support.AssemblyResolver.ComposeText(4, 14L, 1261704735) Then
            Keyword_Interface_lblNoteKeywordMain_Fill(Support.AssemblyResolver.ComposeText(3, 9L, 1261704808))
        ElseIf Keyword_Report_Interface_CmbReportCommand_Get() = Support.AssemblyResolver.ComposeText(0, 7L, 1261704825) Then
            Keyword_Interface_lblNoteKeywordMain_Fill(Support.AssemblyResolver.ComposeText(0, 2L, 1261704799))
        ElseIf Keyword_Report_Interface_CmbReportCommand_Get() = Support.AssemblyResolver.ComposeText(8, 0L, 1261704870) Then
            Keyword_Interface_lblNoteKeywordMain_Fill(Support.AssemblyResolver.ComposeText(3, 10L, 1261704796))
        ElseIf Keyword_Report_Interface_CmbReportCommand_Get() = Support.AssemblyResolver.ComposeText(0, 7L, 1261704832) Then
            Keyword_Interface_lblNoteKeywordMain_Fill(Support.AssemblyResolver.ComposeText(4, 13L, 1261704861))
        ElseIf Keyword_Report_Interface_CmbReportCommand_Get() = Support.AssemblyResolver.ComposeText(8, 12L, 1261704950) Then
            Keyword_Interface_lblNoteKeywordMain_Fill(Support.AssemblyResolver.ComposeText(5, 9L, 1261704860))
        ElseIf Keyword_Report_Interface_CmbReportCommand_Get() = Support.AssemblyResolver.ComposeText(7, 10L, 1261704912) Then
            Keyword_Interface_lblNoteKeywordMain_Fill(Support.AssemblyResolver.ComposeText(2, 3L, 1261704859))
        ElseIf Keyword_Report_Interface_CmbReportCommand_Get() = Support.AssemblyResolver.ComposeText(8, 6L, 1261704491) Then
            Keyword_Interface_lblNoteKeywordMain_Fill(Support.AssemblyResolver.ComposeText(6, 3L, 1261704863))
        End If
    End Sub
    Public Sub Keyword_Process_FillFromGrid()
        ' Clearing comes first because each field is filled only when its cell is not DBNull. A
        ' null cell then leaves the field empty instead of showing the previous row's value. A
        ' current grid row must exist, since CurrentRow is read without a check.
        Keyword_Edit_Process_Clear()
        ' - Keyword
        If Not IsDBNull(GetGridView().CurrentRow.Cells(Support.AssemblyResolver.ComposeText(1, 3L, 1261705098)).Value) Then
            Keyword_Interface_txtKeyword_Fill(CStr(GetGridView().CurrentRow.Cells(Support.AssemblyResolver.ComposeText(4, 2L, 1261705103)).Value))
        End If
        ' - Note
        If Not IsDBNull(GetGridView().CurrentRow.Cells(Support.AssemblyResolver.ComposeText(5, 7L, 1261705213)).Value) Then
            Keyword_Interface_txtNoteKeyword_Fill(CStr(GetGridView().CurrentRow.Cells(Support.AssemblyResolver.ComposeText(5, 15L, 1261705213)).Value))
        End If
        ' - Status
        If Not IsDBNull(GetGridView().CurrentRow.Cells(Support.AssemblyResolver.ComposeText(4, 4L, 1261705199)).Value) Then
            Keyword_Interface_cmbStatusKeyword_Fill(CStr(GetGridView().CurrentRow.Cells(Support.AssemblyResolver.ComposeText(4, 6L, 1261705199)).Value))
        End If
    End Sub
#End Region

#Region "Keyword Data"
    Public Sub Keyword_Data_Open()
        Dim word As String
        _state.KeywordTable.Clear()
        ' -
        word = Support.AssemblyResolver.ComposeText(6, 5L, 1261704505) & CStr(currentId)
        ' Replace swaps every occurrence of the placeholder, so the current type id goes wherever
        ' the base text uses it. After Keyword_Process_Reset this is -1.
        word = Replace(word, Support.AssemblyResolver.ComposeText(6, 10L, 1261704553), CStr(_state.KeywordTypeId))
        ' - Reports
        If _state.IsKeywordFilterOn Then
            If Keyword_Report_Interface_CmbReportCommand_Get() = Support.AssemblyResolver.ComposeText(0, 1L, 1261704825) Then
                word = word & Support.AssemblyResolver.ComposeText(2, 14L, 1261704516) & Replace(Keyword_Report_Interface_cmbValue1KeywordMain_Get(), "'", "''") & Support.AssemblyResolver.ComposeText(2, 7L, 1261704540)
            ElseIf Keyword_Report_Interface_CmbReportCommand_Get() = Support.AssemblyResolver.ComposeText(7, 10L, 1261704873) Then
                word = word & Support.AssemblyResolver.ComposeText(0, 6L, 1261704536) & Replace(Keyword_Report_Interface_cmbValue1KeywordMain_Get(), "'", "''") & Support.AssemblyResolver.ComposeText(2, 13L, 1261704540)
            ElseIf Keyword_Report_Interface_CmbReportCommand_Get() = Support.AssemblyResolver.ComposeText(5, 2L, 1261704837) Then
                word = Replace(word, Support.AssemblyResolver.ComposeText(5, 9L, 1261704633), Replace(Keyword_Report_Interface_cmbValue1KeywordMain_Get(), "'", "''"))
            ElseIf Keyword_Report_Interface_CmbReportCommand_Get() = Support.AssemblyResolver.ComposeText(6, 12L, 1261704952) Then
                word = Replace(word, Support.AssemblyResolver.ComposeText(8, 12L, 1261704577), Replace(Keyword_Report_Interface_cmbValue1KeywordMain_Get(), "'", "''"))
            ElseIf Keyword_Report_Interface_CmbReportCommand_Get() = Support.AssemblyResolver.ComposeText(4, 4L, 1261704915) Then
                word = Replace(word, Support.AssemblyResolver.ComposeText(0, 10L, 1261704678), Replace(Keyword_Report_Interface_cmbValue1KeywordMain_Get(), "'", "''"))
            ElseIf Keyword_Report_Interface_CmbReportCommand_Get() = Support.AssemblyResolver.ComposeText(7, 8L, 1261704484) Then
                word = Replace(word, Support.AssemblyResolver.ComposeText(2, 10L, 1261704692), Replace(Keyword_Report_Interface_cmbValue1KeywordMain_Get(), "'", "''"))
            End If
        End If
        ' - Order By
        word = word & Support.AssemblyResolver.ComposeText(2, 3L, 1261704644)
        ' -
        _state.KeywordTable.Clear()
        ' The table is cleared again just before Fill, so earlier contents never mix with the new
        ' rows. The shared command object becomes the adapter's select command.
        command.CommandText = word
        _state.Adapter.SelectCommand = command
        _state.Adapter.SelectCommand.ExecuteNonQuery()
        _state.Adapter.Fill(_state.KeywordTable)
    End Sub
    Public Function Keyword_Helper_GetKeywordTypeId(ByVal sKeywordType As String) As Int64
        ' -1 is the result when no row is found, the same value Keyword_Process_Reset stores.
        Dim lKeywordTypeId As Int64 = -1
        ' Single quotes in the type name are doubled before it is inserted, and currentId is added
        ' to the end of the lookup.
        Dim word As String = Support.AssemblyResolver.ComposeText(8, 7L, 1261709628) & Replace(sKeywordType, "'", "''") & Support.AssemblyResolver.ComposeText(8, 10L, 1261709689) & CStr(currentId)
        ' Db_Data_Execute leaves its result in Support.Database.ResultTable, which is read
        ' straight after. If several rows match, only the first is used.
        Db_Data_Execute(Support.AssemblyResolver.ComposeText(1, 13L, 1261713302), word)
        If Support.Database.ResultTable.Rows.Count > 0 Then
            lKeywordTypeId = CLng(Support.Database.ResultTable.Rows(0)(Support.AssemblyResolver.ComposeText(1, 13L, 1261710386)))
        End If
        Return lKeywordTypeId
    End Function
    Public Function Keyword_Helper_GetKeywordsFromKeywordsId(ByVal lKeywordsId As Long) As String
        Dim sKeywords As String
        ' The id is added to the query as plain digits, with no quoting.
        Dim word As String = Support.AssemblyResolver.ComposeText(8, 6L, 1261704665) & CStr(lKeywordsId)
        Db_Data_Execute(Support.AssemblyResolver.ComposeText(8, lKeywordsId, 1261713311), word)
        ' When no row comes back, sKeywords is never assigned, and the function returns Nothing.
        If Support.Database.ResultTable.Rows.Count > 0 Then
            sKeywords = CStr(Support.Database.ResultTable.Rows(0)(Support.AssemblyResolver.ComposeText(1, lKeywordsId, 1261705098)))
        End If
        Return sKeywords
    End Function
#End Region

End Class
End Namespace
