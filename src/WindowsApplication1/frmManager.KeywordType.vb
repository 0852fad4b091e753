Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits Form

#Region " Properties "

#End Region

#Region "KeywordType Object"

#Region "KeywordType __HELPER__ Methods"
    ''' <summary>
    ''' Returns -1 when the query finds no row. Otherwise it returns the id column of the first row.
    ''' The lookup is limited to currentId, so the same name under another header is not found.
    ''' </summary>
    Function KeywordType_Helper_GetKeywordTypeIdFromKeywordType(sKeywordType As String) As Long
        KeywordType_Helper_GetKeywordTypeIdFromKeywordType = -1

        ' The type name has its single quotes doubled before it goes into the SQL. currentId is
        ' appended unquoted as a number.
        Dim result As Object = Support.AssemblyResolver.ComposeText(3, 4L, 1261709623) & Replace(sKeywordType, "'", "''") & Support.AssemblyResolver.ComposeText(2, 12L, 1261709683) & CStr(currentId)
        Db_Data_Execute(Support.AssemblyResolver.ComposeText(7, 9L, 1261713296), CStr(result))

        If Support.Database.ResultTable.Rows.Count > 0 Then
            KeywordType_Helper_GetKeywordTypeIdFromKeywordType = CLng(Support.Database.ResultTable.Rows(0)(Support.AssemblyResolver.ComposeText(5, 15L, 1261710390)))
        End If

    End Function

    ''' <summary>
    ''' True when at least one row matches the name under currentId. Add and Update use it to refuse
    ''' a name that already exists.
    ''' </summary>
    Function KeywordType_Helper_IsKeywordTypeAvailable(sKeywordType As String) As Boolean
        KeywordType_Helper_IsKeywordTypeAvailable = False
        Dim result = Support.AssemblyResolver.ComposeText(6, 9L, 1261709644) & Replace(sKeywordType, "'", "''") & Support.AssemblyResolver.ComposeText(2, 0L, 1261709683) & CStr(currentId)
        Db_Data_Execute(Support.AssemblyResolver.ComposeText(2, 10L, 1261713301), result)

        KeywordType_Helper_IsKeywordTypeAvailable = Support.Database.ResultTable.Rows.Count > 0
    End Function

    ''' <summary>
    ''' True when any row refers to this type id under currentId. Delete uses it to refuse removing
    ''' a type that is still in use.
    ''' </summary>
    Function KeywordType_Helper_IsKeywordTypeApplied(iKeywordTypeId As Integer) As Boolean
        KeywordType_Helper_IsKeywordTypeApplied = False
        Dim result = Support.AssemblyResolver.ComposeText(2, 4L, 1261709707) & CStr(iKeywordTypeId) & Support.AssemblyResolver.ComposeText(5, 8L, 1261709770) & CStr(currentId)
        Db_Data_Execute(Support.AssemblyResolver.ComposeText(1, 12L, 1261713302), result)
        If Support.Database.ResultTable.Rows.Count > 0 Then
            KeywordType_Helper_IsKeywordTypeApplied = True
        End If
    End Function

    ''' <summary>
    ''' The statement is joined from five parts: fixed text, currentId, fixed text, the
    ''' quote-escaped type name, and closing text.
    ''' </summary>
    Sub KeywordType_Helper_CreateNewKeywordType(sKeywordType As String)
        Dim result = New String() {Support.AssemblyResolver.ComposeText(7, 10L, 1261709790), CStr(currentId), Support.AssemblyResolver.ComposeText(0, 0L, 1261709410), Replace(sKeywordType, "'", "''"), Support.AssemblyResolver.ComposeText(3, 15L, 1261709422)}
        Dim thus = String.Concat(result)
        Db_Data_Execute(Support.AssemblyResolver.ComposeText(6, 6L, 1261713332), thus)
    End Sub

#End Region

#Region "KeywordType __INTERFACE__ Methods"
    ''' <summary>
    ''' TargetComboBox holds the keyword type name. Its Text is what the helpers look up and what
    ''' Add, Update and Delete act on.
    ''' </summary>
    Sub KeywordType_Interface_cmbKeywordType_Add(sValue As String)
        TargetComboBox.Items.Add(sValue)
    End Sub
    Sub KeywordType_Interface_cmbKeywordType_Fill(sValue As String)
        TargetComboBox.Text = sValue
    End Sub
    Function KeywordType_Interface_cmbKeywordType_Get() As String
        Dim result = TargetComboBox.Text
        Return result
    End Function
    Sub KeywordType_Interface_cmbKeywordType_Clear()
        TargetComboBox.Items.Clear()
    End Sub

#End Region

#Region "KeywordType __EVENT__ Methods (Button) "
    ''' <summary>
    ''' Select Case True runs the first Case whose comparison is True. The final Case has no body,
    ''' so that command, like any unmatched text, does nothing.
    ''' </summary>
    Private Sub HandleCommandChanged(sender As System.Object, e As System.EventArgs) Handles SubmitButton.Click
        Select Case True
            Case KeywordType_Edit_Interface_CmbCommandKeywordType_Get() = Support.AssemblyResolver.ComposeText(6, 13L, 1261713082)
                KeywordType_Edit_Event_Add()
            Case KeywordType_Edit_Interface_CmbCommandKeywordType_Get() = Support.AssemblyResolver.ComposeText(4, 5L, 1261707893)
                MsgBox(Support.AssemblyResolver.ComposeText(0, 3L, 1261709426))
            Case KeywordType_Edit_Interface_CmbCommandKeywordType_Get() = Support.AssemblyResolver.ComposeText(6, 0L, 1261713343)
                KeywordType_Edit_Event_Update()
            Case KeywordType_Edit_Interface_CmbCommandKeywordType_Get() = Support.AssemblyResolver.ComposeText(8, 15L, 1261713288)
                KeywordType_Edit_Event_Delete()
            Case KeywordType_Edit_Interface_CmbCommandKeywordType_Get() = Support.AssemblyResolver.ComposeText(8, 12L, 1261713995)
                KeywordType_Edit_Event_Clear()
            Case KeywordType_Edit_Interface_CmbCommandKeywordType_Get() = Support.AssemblyResolver.ComposeText(0, 0L, 1261709958)
        End Select
    End Sub
#End Region

#Region "KeywordType __EVENT__ Methods (Program) "
    ''' <summary>
    ''' Needs a current header, meaning currentId is not -1, and a name not already in use. After
    ''' inserting, it refreshes the type combo and the option lists so the new type appears in both.
    ''' </summary>
    Sub KeywordType_Edit_Event_Add()
        If currentId = -1 Then
            MsgBox(Support.AssemblyResolver.ComposeText(3, 8L, 1261709377))
            Exit Sub
        End If
        If KeywordType_Helper_IsKeywordTypeAvailable(KeywordType_Interface_cmbKeywordType_Get()) Then
            MsgBox(Support.AssemblyResolver.ComposeText(6, 1L, 1261709406))
            Exit Sub
        End If

        KeywordType_Edit_Process_Add()
        FillKeywordTypeCombo()
        OutputInputImport_Process_PopulateOption()
    End Sub
    ''' <summary>
    ''' Refuses any name that already exists. Saving a type under its current unchanged name is
    ''' therefore refused as well. The rename targets _state.KeywordTypeId.
    ''' </summary>
    Sub KeywordType_Edit_Event_Update()
        If KeywordType_Helper_IsKeywordTypeAvailable(KeywordType_Interface_cmbKeywordType_Get()) Then
            MsgBox(Support.AssemblyResolver.ComposeText(5, 11L, 1261709537))
            Exit Sub
        End If


        KeywordType_Edit_Process_Update()
        FillKeywordTypeCombo()
        OutputInputImport_Process_PopulateOption()


    End Sub
    ''' <summary>
    ''' _state.KeywordTypeId is set only after both checks pass and the user answers Yes. Answering
    ''' No leaves the state unchanged. KeywordType_Edit_Process_Delete reads that field, so it must
    ''' be assigned before the call.
    ''' </summary>
    Sub KeywordType_Edit_Event_Delete()
        Dim lKeywordTypeId As Long
        lKeywordTypeId = KeywordType_Helper_GetKeywordTypeIdFromKeywordType(KeywordType_Interface_cmbKeywordType_Get)

        Dim bApplied = KeywordType_Helper_IsKeywordTypeApplied(CInt(lKeywordTypeId))

        If bApplied Then
            MsgBox(Support.AssemblyResolver.ComposeText(6, 0L, 1261709510))
            Exit Sub
        End If

        If MsgBox(Support.AssemblyResolver.ComposeText(0, 15L, 1261705014), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If

        _state.KeywordTypeId = lKeywordTypeId
        KeywordType_Edit_Process_Delete()
        KeywordType_Edit_Process_Clear()
        FillKeywordTypeCombo()
    End Sub
    Sub KeywordType_Edit_Event_Clear()
        KeywordType_Edit_Process_Clear()
    End Sub
    ''' <summary>
    ''' If the typed name is not found, _state.KeywordTypeId becomes -1 before FillKeywordAndUrl
    ''' runs.
    ''' </summary>
    Sub KeywordType_Edit_Event_Refresh()
        _state.KeywordTypeId = KeywordType_Helper_GetKeywordTypeIdFromKeywordType(KeywordType_Interface_cmbKeywordType_Get)

        FillKeywordAndUrl()
    End Sub
#End Region

#Region "KeywordType __PROCESS__ Methods "
    ''' <summary>
    ''' Adds the five commands to GroupComboBox2, which HandleCommandChanged reads.
    ''' </summary>
    Sub KeywordType_Edit_Process_Initialize()
        With Me
            'Command
            .KeywordType_Edit_Interface_CmbCommandKeywordType_Add(Support.AssemblyResolver.ComposeText(1, 0L, 1261707888))
            .KeywordType_Edit_Interface_CmbCommandKeywordType_Add(Support.AssemblyResolver.ComposeText(3, 11L, 1261713338))
            .KeywordType_Edit_Interface_CmbCommandKeywordType_Add(Support.AssemblyResolver.ComposeText(2, 4L, 1261713282))
            .KeywordType_Edit_Interface_CmbCommandKeywordType_Add(Support.AssemblyResolver.ComposeText(3, 13L, 1261713984))
            .KeywordType_Edit_Interface_CmbCommandKeywordType_Add(Support.AssemblyResolver.ComposeText(8, 2L, 1261709966))
        End With
    End Sub
    ''' <summary>
    ''' Once the insert has run, the new type's id is read back through
    ''' Keyword_Helper_GetKeywordTypeId and stored in _state.KeywordTypeId.
    ''' </summary>
    Sub KeywordType_Edit_Process_Add()
        KeywordType_Helper_CreateNewKeywordType(KeywordType_Interface_cmbKeywordType_Get)

        _state.KeywordTypeId = Keyword_Helper_GetKeywordTypeId(KeywordType_Interface_cmbKeywordType_Get)

    End Sub
    ''' <summary>
    ''' Builds the rename from the escaped combo text and the unquoted _state.KeywordTypeId.
    ''' </summary>
    Sub KeywordType_Edit_Process_Update()
        Dim sSQL = Support.AssemblyResolver.ComposeText(2, 13L, 1261704967) & Replace(KeywordType_Interface_cmbKeywordType_Get(), "'", "''") & Support.AssemblyResolver.ComposeText(5, 1L, 1261705069) & CStr(_state.KeywordTypeId)

        Db_Data_Execute(Support.AssemblyResolver.ComposeText(5, 14L, 1261713340), sSQL)
    End Sub
    ''' <summary>
    ''' Removes the row whose id is _state.KeywordTypeId, appended without quotes.
    ''' </summary>
    Sub KeywordType_Edit_Process_Delete()
        commandText = Support.AssemblyResolver.ComposeText(8, 3L, 1261705028) & CStr(_state.KeywordTypeId)

        Db_Data_Execute(Support.AssemblyResolver.ComposeText(2, 10L, 1261713282), commandText)
    End Sub
    ''' <summary>
    ''' Changes only the type combo's displayed text; its item list stays as it is.
    ''' </summary>
    Sub KeywordType_Edit_Process_Clear()
        KeywordType_Interface_cmbKeywordType_Fill(Support.AssemblyResolver.ComposeText(5, 5L, 1261713081))
    End Sub
#End Region

#Region "KeywordType __ITEM__ Methods "
    Sub KeywordType_Edit_Interface_CmbCommandKeywordType_Add(sValue As String)
        GroupComboBox2.Items.Add(sValue)
    End Sub
    Sub KeywordType_Edit_Interface_CmbCommandKeywordType_Fill(sValue As String)
        GroupComboBox2.Text = sValue
    End Sub
    Function KeywordType_Edit_Interface_CmbCommandKeywordType_Get() As String
        Dim result = GroupComboBox2.Text
        Return result
    End Function
    Sub KeywordType_Edit_Interface_CmbCommandKeywordType_Clear()
        GroupComboBox2.Items.Clear()
    End Sub

#End Region

#End Region

#Region "KeywordLink Object"
    ''' <summary>
    ''' Only a click whose current cell is in column index 3 updates the selection; clicks in any
    ''' other column are ignored.
    ''' </summary>
    Private Sub OnGridCellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridView.CellClick
        Dim tmp = GetGridView().CurrentCell
        If tmp.ColumnIndex <> 3 Then
            Exit Sub
        End If
        Keyword_Selected_Process_UpdateSelected()

    End Sub

    ''' <summary>
    ''' The current keyword id is read before the edit fields are filled from the grid row.
    ''' </summary>
    Private Sub OnRowSelected(sender As System.Object, e As System.EventArgs) Handles GridView.Click
        Keyword_Helper_GetCurrentKeywordId()
        Keyword_Process_FillFromGrid()
    End Sub
#End Region

End Class
End Namespace
