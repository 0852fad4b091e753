Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits Form

#Region "Exclude"

    ''' <summary>
    ''' Rebuilds the exclusion words that UrlResearch_GetSearchEngineResults_Process_IsValid checks.
    ''' While the exclusion list is off (IsExcludeListEnabled False) the array stays Nothing.
    ''' </summary>
    Public Sub SettingOption__Exclude_Process_FillArray()
        Array_Clear(_state.ExcludeWords)
        If IsExcludeListEnabled Then
            For i As Integer = 0 To ExcludeTable.Rows.Count - 1
                Array_Add(_state.ExcludeWords, Convert.ToString(ExcludeTable.Rows(i)(cExclude)))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Needs a current row in the grid. The entry box is cleared first, so a null cell leaves it
    ''' empty.
    ''' </summary>
    Public Sub SettingOption__Exclude_Process_FillFromGrid()
        SettingOption_Path_Interface_cmbSettingOption1_Fill("")
        If Not IsDBNull(GetEntryGrid().CurrentRow.Cells(cExclude).Value) Then
            SettingOption_Path_Interface_cmbSettingOption1_Fill(GetEntryGrid().CurrentRow.Cells(cExclude).Value)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the grid's current entry with the text of the entry box.
    ''' </summary>
    Public Sub SettingOption__Exclude_Process_Update()
        command.Parameters.Clear()
        ' The "?" placeholders are bound by position: the new text, then the current one.
        command.Parameters.AddWithValue(cExclude, SettingOption_Path_Interface_cmbSettingOption1_Get())
        command.Parameters.AddWithValue(cExclude, GetEntryGrid().CurrentRow.Cells(cExclude).Value)
        Db_Data_Execute(cExecuteQuery, "UPDATE " & cSQLFlag_Excludes & " SET " & cExclude & " = ? WHERE " & cExclude & " = ?")
        command.Parameters.Clear()
    End Sub

    ''' <summary>
    ''' Deletes the grid's current entry.
    ''' </summary>
    Public Sub SettingOption__Exclude_Process_Delete()
        command.Parameters.Clear()
        command.Parameters.AddWithValue(cExclude, GetEntryGrid().CurrentRow.Cells(cExclude).Value)
        Db_Data_Execute(cExecuteQuery, "DELETE FROM " & cSQLFlag_Excludes & " WHERE " & cExclude & " = ?")
        command.Parameters.Clear()
    End Sub

    ''' <summary>
    ''' Fills ExcludeTable, the table SettingList__Exclude_Process_SetUp binds to the grid.
    ''' </summary>
    Public Sub SettingOption__Exclude_Data_Open()
        ExcludeTable.Clear()
        command.CommandText = "SELECT * FROM " & cSQLFlag_Excludes
        _state.Adapter.SelectCommand = command
        _state.Adapter.Fill(ExcludeTable)
    End Sub

    Public Function SettingList__Exclude_Helper_IsValid() As Boolean
        If SettingOption_Path_Interface_cmbSettingOption1_Get() = "" Then
            MsgBox("Please complete the inputs!")

            Return False
        End If

        Return True
    End Function

#End Region

#Region "Report"

    ''' <summary>
    ''' Binds the report table to the grid and shows the five report inputs that
    ''' SettingList_Process_Reset hid.
    ''' </summary>
    Public Sub SettingList__Report_Process_SetUp()
        GetEntryGrid().DataSource = _state.ReportDetailTable

        GetFooterLabel2().Visible = True
        GetSubtitleLabel().Visible = True
        GetDetailLabel().Visible = True
        GetHeaderLabel2().Visible = True

        GetSettingOption1Combo().Visible = True
        GetGroupComboBox().Visible = True
        GetFilterComboBox().Visible = True
        GetSortComboBox().Visible = True
    End Sub

    Public Sub SettingList__Report_Process_Fill()
        SettingOption__Report_Data_Open()
        SettingOption_Interface_dgSettingOption_Fill()
        SettingOption_RecordCount_lblRecordCountSettingOption_Fill()
    End Sub

    ''' <summary>
    ''' When validation fails, no action runs and nothing is refilled.
    ''' </summary>
    Public Sub SettingList__Report_Process_Expand()
        If SettingList__Report_Helper_IsValid() Then

            If SettingList_Interface_cmbSettingOption_Get() = cUpdate Then
                SettingOption__Report_Process_Update()
            End If

            If SettingList_Interface_cmbSettingOption_Get() = cDelete Then
                SettingOption__Report_Process_Delete()
            End If

            ' cDisable runs the same routine as cDelete.
            If SettingList_Interface_cmbSettingOption_Get() = cDisable Then
                SettingOption__Report_Process_Delete()
            End If

            SettingList__Report_Process_Fill()

        End If
    End Sub

#End Region

End Class
End Namespace
