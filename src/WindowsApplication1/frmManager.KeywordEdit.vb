Namespace WindowsApplication1
    Partial Public Class frmManager
        Inherits Form

        ''' <summary>
        ''' Returns True when at least one Keyword row already has this exact description for the
        ''' current plan (currentId) and the country id held in _state. AddKeyword treats True as a
        ''' clash and refuses to add.
        ''' </summary>
        Public Function Keyword_Helper_IsKeywordAvailable(ByVal sKeyword As String) As Boolean
            Dim bReturn As Boolean
            Dim sSQL As String

            bReturn = False
            ' Single quotes in the keyword are doubled so the text stays one SQL literal, e.g.
            ' O'Neil is sent as 'O''Neil'. Both ids are numbers and are joined in without quotes.
            sSQL = "SELECT Keyword_Id FROM ZaltaNo.Script_Definition_Data.Keyword WHERE Keyword_Desc = '" & Replace(sKeyword, "'", "''") & _
                   "' AND Plan_Id = " & currentId & _
                   " AND General_Desc = " & _state.CountryId
            Db_Data_Execute("Keyword_Helper_IsKeywordAvailable", sSQL)
            ' The answer is read from Support.Database.ResultTable right after the query rather
            ' than from a return value. Any row count above zero means the description is taken.
            If Support.Database.ResultTable.Rows.Count > 0 Then
                bReturn = True
            End If

            Return bReturn
        End Function

        Sub Keyword_Helper_GetCurrentKeywordId()
            ' Stores the first cell of the grid's current row as the active keyword id. A current
            ' row is needed, because CurrentRow is Nothing when no row is current and this access
            ' would then throw.
            _state.KeywordId = GetGridView().CurrentRow.Cells(0).Value
        End Sub

        'Interface
        Sub Keyword_Interface_dgKeyword_Fill()
            ' Only makes the grid visible; no rows are loaded here.
            GetGridView().Show()
        End Sub

        Sub Keyword_Interface_txtKeyword_Fill(ByVal sValue As String)
            GetNameTextBox().Text = sValue
        End Sub

        Function Keyword_Interface_txtKeyword_Get() As String
            Dim sReturn As String

            sReturn = GetNameTextBox().Text

            Return sReturn
        End Function

        Sub Keyword_Interface_txtNoteKeyword_Fill(ByVal sValue As String)
            ' The keyword note is held in SearchTextBox. Add and Update read it back through the
            ' matching getter below.
            SearchTextBox.Text = sValue
        End Sub

        Function Keyword_Interface_txtNoteKeyword_Get() As String
            Dim sReturn As String

            sReturn = SearchTextBox.Text

            Return sReturn
        End Function

        ''' <summary>
        ''' Add appends a choice to the status combo. Fill only sets its visible text. Clear empties
        ''' the choice list but leaves that text as it is.
        ''' </summary>
        Sub Keyword_Interface_cmbStatusKeyword_Add(ByVal sValue As String)
            GetFilterCombo().Items.Add(sValue)
        End Sub

        Sub Keyword_Interface_cmbStatusKeyword_Fill(ByVal sValue As String)
            GetFilterCombo().Text = sValue
        End Sub

        Function Keyword_Interface_cmbStatusKeyword_Get() As String
            Dim sReturn As String

            sReturn = GetFilterCombo().Text

            Return sReturn
        End Function

        Sub Keyword_Interface_cmbStatusKeyword_Clear()
            GetFilterCombo().Items.Clear()
        End Sub
        'End Interface

        'Record Count
        Sub Keyword_RecordCount_lblRecordCountKeyword_Fill()
            ' Counts the rows of _state.KeywordTable, not of the grid; a table with 12 rows shows
            ' "12 Record(s)".
            GetValueLabel().Text = _state.KeywordTable.Rows.Count & " Record(s)"
        End Sub
        'End Record Count

        'Interface Events
        Private Sub ExecuteKeywordCommand(ByVal sender As Object, ByVal e As EventArgs) Handles actionButton.Click
            ' Each branch compares the command combo text exactly, so every literal must match an
            ' item added in Keyword_Edit_Process_Initialize, including the trailing space in "Bulk
            ' Update Status ". Text that matches no branch does nothing, and "Add Keyword" only
            ' shows a message.
            If Keyword_Edit_Interface_CmbKeywordCommand_Get() = "Add Keyword" Then
                MsgBox("You do not have permission to add a new Keyword. Please see your supervisor for more information.")
            ElseIf Keyword_Edit_Interface_CmbKeywordCommand_Get() = "Add" Then
                AddKeyword()
            ElseIf Keyword_Edit_Interface_CmbKeywordCommand_Get() = "Bulk Update Note" Then
                Keyword_Edit_BulkUpdate_Event_BulkUpdateNote()
            ElseIf Keyword_Edit_Interface_CmbKeywordCommand_Get() = "Bulk Update Status " Then
                Keyword_Edit_BulkUpdate_Event_BulkUpdateStatus()
            ElseIf Keyword_Edit_Interface_CmbKeywordCommand_Get() = "Edit" Then
                UpdateKeyword()
            ElseIf Keyword_Edit_Interface_CmbKeywordCommand_Get() = "Delete All" Then
                DeleteAllKeywords()
            ElseIf Keyword_Edit_Interface_CmbKeywordCommand_Get() = "Delete Selected" Then
                DeleteSelectedKeyword()
            ElseIf Keyword_Edit_Interface_CmbKeywordCommand_Get() = "Clear" Then
                Keyword_Edit_Event_Clear()
            End If
        End Sub

        Private Sub AddKeyword()
            ' Stops when the text already exists for this plan and country, before any other check
            ' or write.
            If Keyword_Helper_IsKeywordAvailable(Keyword_Interface_txtKeyword_Get()) = True Then
                MsgBox("Keyword is not available.")
                Exit Sub
            End If
            ' Group plans must also pass Mode_Helper_IsKeywordValid; other plan types skip that
            ' check.
            If sPlanType = "GROUP" Then
                If Mode_Helper_IsKeywordValid() = False Then
                    Exit Sub
                End If
            End If
            Keyword_Edit_Process_Add()

            ' Reloads after the write, as every command in this group does.
            Keyword_Process_Fill()
        End Sub

        Private Sub UpdateKeyword()
            ' Unlike AddKeyword, no duplicate check runs before the update.
            Keyword_Edit_Process_Update()

            Keyword_Process_Fill()
        End Sub

        Private Sub DeleteAllKeywords()
            ' A Yes/No box returns only Yes or No, so any answer other than No goes on to delete.
            If MsgBox("Are you sure you want to delete all keywords?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
            Keyword_Edit_Process_DeleteAll()

            Keyword_Process_Fill()
        End Sub

        Private Sub DeleteSelectedKeyword()
            If MsgBox("Are you sure you want to delete the selected keyword(s)?" & vbNewLine & _
                      "(Note: This also applies to the tags assigned to each keyword)", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
            ' Only rows whose Selected cell is checked are deleted; being the current row does not
            ' count.
            Keyword_Edit_Process_DeleteSelected()

            Keyword_Process_Fill()
        End Sub
        'End Interface Events

        'Event
        Sub Keyword_Edit_Event_Clear()
            ' Resets only the three entry fields. The status combo keeps its list of choices and
            ' the grid is left untouched.
            Keyword_Interface_txtKeyword_Fill("")
            Keyword_Interface_txtNoteKeyword_Fill("")
            Keyword_Interface_cmbStatusKeyword_Fill("")
        End Sub
        'End Event

        'Process
        Sub Keyword_Edit_Process_Initialize()
            ' Items appear in the combo in this order. ExecuteKeywordCommand matches on these
            ' exact strings, so a renamed item needs the same change there.
            Keyword_Edit_Interface_CmbKeywordCommand_Add("Add")
            Keyword_Edit_Interface_CmbKeywordCommand_Add("Edit")
            Keyword_Edit_Interface_CmbKeywordCommand_Add("Add Keyword")
            Keyword_Edit_Interface_CmbKeywordCommand_Add("Bulk Update Note")
            Keyword_Edit_Interface_CmbKeywordCommand_Add("Bulk Update Status ")
            Keyword_Edit_Interface_CmbKeywordCommand_Add("Delete Selected")
            Keyword_Edit_Interface_CmbKeywordCommand_Add("Delete All")
            Keyword_Edit_Interface_CmbKeywordCommand_Add("Clear")
        End Sub

        Sub Keyword_Edit_Process_Add()
            ' Inserts under the current plan, with Map_Object_Id taken from _state.KeywordTypeId.
            ' Keyword, note and status come from the entry fields with quotes doubled, and
            ' Keyword_Id is not supplied.
            commandText = "INSERT INTO ZaltaNo.Script_Definition_Data.Keyword (Plan_Id, Map_Object_Id, Keyword_Desc, Keyword_Note, Status ) " & vbCrLf & _
                          "VALUES (" & currentId & ", " & _
                          _state.KeywordTypeId & ", " & _
                          "'" & Replace(Keyword_Interface_txtKeyword_Get(), "'", "''") & "', " & _
                          "'" & Replace(Keyword_Interface_txtNoteKeyword_Get(), "'", "''") & "', " & _
                          "'" & Replace(Keyword_Interface_cmbStatusKeyword_Get(), "'", "''") & "'" & _
                          ")"

            Db_Data_Execute("Keyword_Edit_Process_Add", commandText)
        End Sub

        Sub Keyword_Edit_Process_Update()
            Dim s As String

            ' Targets the keyword under the grid's current row. The id is read from the "Keyword
            ' Id" column by name rather than from _state.KeywordId, and a current row is required.
            s = "Update " & _
                    "ZaltaNo.Script_Definition_Data.Keyword " & _
                "Set " & _
                    "Keyword_Desc = " & "'" & Replace(Keyword_Interface_txtKeyword_Get(), "'", "''") & "', " & _
                    "Keyword_Note = '" & Replace(Keyword_Interface_txtNoteKeyword_Get(), "'", "''") & "', " & _
                    "Status = '" & Replace(Keyword_Interface_cmbStatusKeyword_Get(), "'", "''") & "' " & _
                    "Where Keyword_Id = " & GetGridView().CurrentRow.Cells("Keyword Id").Value
            Db_Data_Execute("Keyword_Edit_Process_Update", s)
        End Sub

        Sub Keyword_Edit_Process_DeleteAll()
            Dim s As String

            ' Removes every keyword of the current plan at once, whatever its status or selection.
            s = "DELETE FROM ZaltaNo.Script_Definition_Data.Keyword WHERE Plan_Id = " & currentId

            Db_Data_Execute("Keyword_Edit_Process_DeleteAll", s)
        End Sub

        Sub Keyword_Edit_Process_DeleteSelected()
            Dim s As String
            Dim I, I2 As Integer

            I = 0
            ' Scans every grid row, index 0 to Count - 1, whereas the select and output loops
            ' elsewhere stop at Count - 2.
            I2 = (GetGridView().Rows.Count - 1)
            For I = I To I2
                If GetGridView().Rows(I).Cells("Selected").Value = True Then
                    ' Each checked row sends its own DELETE keyed by its Keyword Id, so three
                    ' checked rows mean three separate statements. The caller refreshes the grid
                    ' afterwards.
                    s = "DELETE FROM ZaltaNo.Script_Definition_Data.Keyword WHERE Keyword_Id = " & GetGridView().Rows(I).Cells("Keyword Id").Value
                    Db_Data_Execute("Keyword_Edit_Process_DeleteSelected", s)
                End If
            Next
        End Sub
        'End Process
    End Class
End Namespace
