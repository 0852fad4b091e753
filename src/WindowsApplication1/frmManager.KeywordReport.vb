Imports Support

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits Form

#Region "Keyword - Event"

#Region "Keyword - Event - Keyword Processing"
    ''' <summary>
    ''' Resets the keyword edit area by setting the displayed text of five controls to texts from
    ''' AssemblyResolver.ComposeText. Only the Text of each control changes; combo item lists are
    ''' left as they are.
    ''' </summary>
    Public Sub Keyword_Edit_Process_Clear()
        Keyword_Interface_txtKeyword_Fill(AssemblyResolver.ComposeText(3, 13L, 1261713087))
        Keyword_Interface_txtNoteKeyword_Fill(AssemblyResolver.ComposeText(2, 6L, 1261713086))
        Keyword_Interface_cmbStatusKeyword_Fill(AssemblyResolver.ComposeText(8, 1L, 1261713076))
        Keyword_Report_Interface_cmbValue1KeywordMain_Fill(AssemblyResolver.ComposeText(7, 13L, 1261713083))
        Keyword_Others_Interface_cmbValue1KeywordMain_Fill(AssemblyResolver.ComposeText(4, 9L, 1261713080))
    End Sub

    ''' <summary>
    ''' Looks up the keyword type id from the URL type combo's text, then runs one statement built
    ''' from that id and _state.KeywordId. Both numbers are appended without quotes, so the
    ''' statement treats them as numeric values.
    ''' </summary>
    Public Sub Keyword_Process_Move()
        Dim lTypeId As Long = Keyword_Helper_GetKeywordTypeId(UrlType_Interface_cmbUrlType_Get())
        Dim strSql As String = AssemblyResolver.ComposeText(3, 9L, 1261703845) & lTypeId & AssemblyResolver.ComposeText(4, 5L, 1261703812) & _state.KeywordId
        Db_Data_Execute(AssemblyResolver.ComposeText(4, 3L, 1261713341), strSql)
    End Sub

#End Region

#Region "Keyword - Event - ComboBox"

    ''' <summary>
    ''' ExportComboBox holds the keyword command list. Add, Fill, Get and Clear change its items or
    ''' its typed text and nothing else.
    ''' </summary>
    Public Sub Keyword_Edit_Interface_CmbKeywordCommand_Add(ByVal sValue As String)
        ExportComboBox.Items.Add(sValue)
    End Sub

    Public Sub Keyword_Edit_Interface_CmbKeywordCommand_Fill(ByVal sValue As String)
        ExportComboBox.Text = sValue
    End Sub

    ''' <summary>
    ''' Text is held in an Object and converted back to String on return, so the result is the typed
    ''' or selected text, never an item object.
    ''' </summary>
    Public Function Keyword_Edit_Interface_CmbKeywordCommand_Get() As String
        Dim oItem As Object = ExportComboBox.Text
        Return oItem
    End Function

    Public Sub Keyword_Edit_Interface_CmbKeywordCommand_Clear()
        ExportComboBox.Items.Clear()
    End Sub
#End Region

#Region "Keyword - Event - Grid"
    ''' <summary>
    ''' The update must run before the checkboxes are cleared, because it reads those checkbox cells
    ''' to pick its rows. The grid is then refilled so it shows the new note and status values.
    ''' </summary>
    Public Sub Keyword_Edit_BulkUpdate_Event_BulkUpdateNote()
        Keyword_Edit_BulkUpdate_Process_BulkUpdateNote()
        Keyword_All_Process_SelectAll(False)
        Keyword_Process_Fill()
    End Sub

    ''' <summary>
    ''' Same order as the note update: write the status for checked rows, untick every row, then
    ''' reload the grid.
    ''' </summary>
    Public Sub Keyword_Edit_BulkUpdate_Event_BulkUpdateStatus()
        Keyword_Edit_BulkUpdate_Process_BulkUpdateStatus()
        Keyword_All_Process_SelectAll(False)
        Keyword_Process_Fill()
    End Sub

    ''' <summary>
    ''' Writes the note and status text to every ticked row, one statement per row. The loop ends at
    ''' Rows.Count - 2, so the grid's last row is never visited. Single quotes are doubled before
    ''' they go into the SQL, so a note of O'Brien is sent as O''Brien. The row's id cell is
    ''' appended unquoted at the end.
    ''' </summary>
    Public Sub Keyword_Edit_BulkUpdate_Process_BulkUpdateNote()
        For i As Integer = 0 To GetGridView().Rows.Count - 2
            If GetGridView().Rows(i).Cells(AssemblyResolver.ComposeText(8, 12L, 1261705103)).Value = True Then
                Dim strSql As String = AssemblyResolver.ComposeText(8, 7L, 1261703825) & Replace(Keyword_Interface_txtNoteKeyword_Get(), "'", "''") & AssemblyResolver.ComposeText(8, 5L, 1261703887) & AssemblyResolver.ComposeText(4, 8L, 1261704153) & Replace(Keyword_Interface_cmbStatusKeyword_Get(), "'", "''") & AssemblyResolver.ComposeText(8, 8L, 1261703719) & AssemblyResolver.ComposeText(2, 9L, 1261703720) & GetGridView().Rows(i).Cells(AssemblyResolver.ComposeText(4, 10L, 1261710404)).Value
                Db_Data_Execute(AssemblyResolver.ComposeText(3, 2L, 1261713338), strSql)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes only the status text to each ticked row. This loop runs to Rows.Count - 1, so unlike
    ''' the note update it includes the grid's last row.
    ''' </summary>
    Public Sub Keyword_Edit_BulkUpdate_Process_BulkUpdateStatus()
        For i As Integer = 0 To GetGridView().Rows.Count - 1
            If GetGridView().Rows(i).Cells(AssemblyResolver.ComposeText(0, 15L, 1261705095)).Value = True Then
                Dim strSql As String = AssemblyResolver.ComposeText(6, 3L, 1261703879) & Replace(Keyword_Interface_cmbStatusKeyword_Get(), "'", "''") & AssemblyResolver.ComposeText(7, 13L, 1261703720) & AssemblyResolver.ComposeText(2, 9L, 1261703720) & GetGridView().Rows(i).Cells(AssemblyResolver.ComposeText(7, 5L, 1261710407)).Value
                Db_Data_Execute(AssemblyResolver.ComposeText(2, 3L, 1261713339), strSql)
            End If
        Next
    End Sub

#End Region

#Region "Keyword - Event - Report Event"

    ''' <summary>
    ''' Loads the report column settings for the catalog named in the keyword combo into _state.
    ''' Keyword_Report_Process_ImportReport later reads those positions.
    ''' </summary>
    Private Sub OnReportColumnsClick(ByVal sender As Object, ByVal e As EventArgs) Handles PrintButton.Click
        Keyword_Report_Process_GetReportColumns()
    End Sub
    ''' <summary>
    ''' Runs three separate checks against the report command text; they do not exclude each other.
    ''' Any that match refill their option lists. Keyword_Process_FillNote then runs for every
    ''' command, matched or not.
    ''' </summary>
    Private Sub OnReportCommandChanged(sender As Object, e As EventArgs) Handles TypeComboBox.SelectedIndexChanged
        Dim bValue As Boolean = Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(5, 4L, 1261704734)

        If bValue Then
            Keyword_Report_Process_SetUpImportReport()
        End If
        bValue = Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(7, 12L, 1261713296) Or Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(4, 4L, 1261703465)

        If bValue Then
            Keyword_Others_Select_Process_FillOpt()
        End If

        bValue = Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(3, 15L, 1261703483)

        If bValue Then
            Keyword_Others_Move_Process_FillOpt()
        End If

        Keyword_Process_FillNote()
    End Sub

    ''' <summary>
    ''' Compares the command combo's text with each known command in turn. The first match runs its
    ''' action and leaves the sub, so later branches are never tested for that command. The first
    ''' branch only shows a message. A text that matches nothing does nothing.
    ''' </summary>
    Private Sub RunReportCommand(sender As Object, e As EventArgs) Handles ConfirmButton.Click
        Dim bValue As Boolean = Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(5, 0L, 1261713081)
        If bValue Then
            MsgBox(AssemblyResolver.ComposeText(1, 0L, 1261709427))
            Exit Sub
        End If

        bValue = Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(2, 10L, 1261704729)

        If bValue Then
            Keyword_Report_Event_ImportReport()
            Exit Sub
        End If

        ' Six different command texts all lead to the same filtered grid fill.
        bValue = Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(4, 7L, 1261704829) Or Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(7, 3L, 1261704873) Or Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(2, 14L, 1261704834) Or Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(1, 3L, 1261704959) Or Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(4, 9L, 1261704915) Or Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(5, 4L, 1261704486)

        If bValue Then
            Keyword_Report_Event_Filter()
            Exit Sub
        End If

        bValue = Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(3, 0L, 1261713300) Or Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(5, 4L, 1261703464)

        If bValue Then
            Keyword_Others_Select_Event_Select()
            Exit Sub
        End If

        bValue = Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(5, 9L, 1261703428) Or Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(0, 5L, 1261703442)

        If bValue Then
            Keyword_Others_Output_Event_Output()
            Exit Sub
        End If

        bValue = Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(8, 11L, 1261703531)

        If bValue Then
            Keyword_Others_Move_Event_Move()
            Exit Sub
        End If

        bValue = Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(5, 8L, 1261703540)

        If bValue Then
            RefreshKeywordData()
            Exit Sub
        End If

        bValue = Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(0, 3L, 1261703502)

        If bValue Then
            ' This branch is the last one, so it needs no Exit Sub.
            Keyword_GetGoogleSuggest_Process_Start()
        End If
    End Sub

#End Region

#Region "Keyword - Function - Filtering"

    ''' <summary>
    ''' Raises _state.IsKeywordFilterOn only for this one Keyword_Process_Fill call. Later fills
    ''' started from anywhere else run with the flag back at False. Validation failure returns
    ''' before the flag is touched.
    ''' </summary>
    Public Sub Keyword_Report_Event_Filter()
        Dim bIsValid As Boolean = Keyword_Report_Filter_Helper_IsValid()

        If Not bIsValid Then
            Exit Sub
        End If

        Me._state.IsKeywordFilterOn = True

        ' Fill table
        Keyword_Process_Fill()

        Me._state.IsKeywordFilterOn = False
    End Sub

#End Region

    ''' <summary>
    ''' Fills TypeComboBox with the fifteen command texts. The order of these calls is the order the
    ''' user sees in the drop-down. RunReportCommand and OnReportCommandChanged compare against
    ''' texts from the same source.
    ''' </summary>
    Public Sub Keyword_Report_Process_Initialize()
        Keyword_Report_Interface_CmbReportCommand_Add(AssemblyResolver.ComposeText(1, 6L, 1261704824))
        Keyword_Report_Interface_CmbReportCommand_Add(AssemblyResolver.ComposeText(4, 1L, 1261704874))
        Keyword_Report_Interface_CmbReportCommand_Add(AssemblyResolver.ComposeText(7, 11L, 1261704732))
        Keyword_Report_Interface_CmbReportCommand_Add(AssemblyResolver.ComposeText(8, 2L, 1261704840))
        Keyword_Report_Interface_CmbReportCommand_Add(AssemblyResolver.ComposeText(3, 12L, 1261704957))
        Keyword_Report_Interface_CmbReportCommand_Add(AssemblyResolver.ComposeText(6, 9L, 1261704913))
        Keyword_Report_Interface_CmbReportCommand_Add(AssemblyResolver.ComposeText(0, 5L, 1261704483))
        Keyword_Report_Interface_CmbReportCommand_Add(AssemblyResolver.ComposeText(0, 5L, 1261703513))

        Keyword_Report_Interface_CmbReportCommand_Add(AssemblyResolver.ComposeText(6, 4L, 1261713297))
        Keyword_Report_Interface_CmbReportCommand_Add(AssemblyResolver.ComposeText(1, 3L, 1261703468))
        Keyword_Report_Interface_CmbReportCommand_Add(AssemblyResolver.ComposeText(8, 5L, 1261703433))
        Keyword_Report_Interface_CmbReportCommand_Add(AssemblyResolver.ComposeText(3, 5L, 1261703441))
        Keyword_Report_Interface_CmbReportCommand_Add(AssemblyResolver.ComposeText(3, 8L, 1261703520))
        Keyword_Report_Interface_CmbReportCommand_Add(AssemblyResolver.ComposeText(8, 15L, 1261703545))
        Keyword_Report_Interface_CmbReportCommand_Add(AssemblyResolver.ComposeText(6, 12L, 1261703496))

    End Sub

    ''' <summary>
    ''' Validation comes first because the import reads the settings path with File.ReadAllLines.
    ''' After the import the grid is refilled so the new rows appear.
    ''' </summary>
    Public Sub Keyword_Report_Event_ImportReport()
        Dim bIsValid As Boolean = Keyword_Report_Import_Helper_IsValid()

        If Not bIsValid Then
            Exit Sub
        End If

        Keyword_Report_Process_ImportReport()
        Keyword_Process_Fill()
    End Sub

#Region "Keyword - Helper"

    ''' <summary>
    ''' Rebuilds the keyword combo's item list from a query result. Items are cleared first so
    ''' repeated calls do not pile up duplicates; the combo's Text is left unchanged.
    ''' </summary>
    Public Sub Keyword_Report_Process_SetUpImportReport()

        Keyword_Report_Interface_cmbValue1KeywordMain_Clear()
        commandText = AssemblyResolver.ComposeText(7, 5L, 1261703611)
        Db_Data_Execute(AssemblyResolver.ComposeText(1, 1L, 1261713302), commandText)
        ' Database.ResultTable holds the rows returned by the Db_Data_Execute call just above. One
        ' combo item is added per row, in result order.
        For i As Integer = 0 To Database.ResultTable.Rows.Count - 1
            ' Fill into cmbValue1KeywordMain
            Keyword_Report_Interface_cmbValue1KeywordMain_Add(CStr(Database.ResultTable.Rows(i)(AssemblyResolver.ComposeText(6, 12L, 1261703672))))
        Next

    End Sub

#End Region

#End Region

End Class
End Namespace
