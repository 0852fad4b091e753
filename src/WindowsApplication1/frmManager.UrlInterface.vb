' Loads URL records into the shared _state.UrlTable and links the form's combo boxes, search box
' and status label to the rest of the manager through small Add/Fill/Get/Clear wrappers.
' Url_Data_Open builds a query from a base string plus currentId and _state.UrlTypeId. When
' IsUrlOrderOn is set, it appends one extra clause chosen by the order combo. It then fills the
' table through _state.Adapter. The OK button handler reads the command combo's text and calls the
' matching Url_Event_Process_* routine. The Add, Update and bulk-update routines then run their
' process steps in a fixed order: write, refill the view, then clear or reposition.
Imports Mono.Data.Sqlite

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

#Region "Url variable and properties"

    ''' <summary>
    ''' When True, Url_Data_Open appends a clause picked by the order combo; when False, the base
    ''' query runs unchanged.
    ''' </summary>
    Dim IsUrlOrderOn As Boolean

#End Region

#Region "Url Data operation"

    ''' <summary>
    ''' Uses the shared command and adapter, so the form's command object must be ready before this
    ''' is called; afterwards UrlTable holds only this query's rows.
    ''' </summary>
    Sub Url_Data_Open()

        Dim sql As String

        _state.UrlTable.Clear()
        ' The base query takes currentId and _state.UrlTypeId by string concatenation, so both
        ' must hold their current values before this call.
        sql = Support.AssemblyResolver.ComposeText(4, 1L, 1261700942) & currentId & Support.AssemblyResolver.ComposeText(6, 4L, 1261705883) & _state.UrlTypeId
        '--------------------------------------------

        If IsUrlOrderOn Then
            ' Each branch reads the order combo again and compares it with one fixed value. The
            ' first match decides the appended clause, and text that matches none of them leaves
            ' the base query as is.
            If Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = Support.AssemblyResolver.ComposeText(2, 0L, 1261701052) Then
                sql = sql & Support.AssemblyResolver.ComposeText(8, 1L, 1261700992)
            ElseIf Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = Support.AssemblyResolver.ComposeText(5, 5L, 1261701088) Then
                sql = sql & Support.AssemblyResolver.ComposeText(0, 2L, 1261701118)
            ElseIf Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = Support.AssemblyResolver.ComposeText(6, 13L, 1261701072) Then
                sql = sql & Support.AssemblyResolver.ComposeText(3, 0L, 1261700654)
            ElseIf Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = Support.AssemblyResolver.ComposeText(3, 14L, 1261700671) Then
                sql = sql & Support.AssemblyResolver.ComposeText(0, 15L, 1261700626)
            ElseIf Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = Support.AssemblyResolver.ComposeText(1, 14L, 1261700717) Then
                ' These two branches place the value combo's text inside the clause and double
                ' every single quote, so the text stays within a quoted SQL literal; for example
                ' abc'd becomes abc''d.
                sql = sql & Support.AssemblyResolver.ComposeText(1, 6L, 1261700722) & Replace(Url_Others_Interface_cmbValue1UrlList_Get(), "'", "''") & Support.AssemblyResolver.ComposeText(6, 7L, 1261704536)
            ElseIf Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = Support.AssemblyResolver.ComposeText(8, 7L, 1261700679) Then
                sql = sql & Support.AssemblyResolver.ComposeText(0, 11L, 1261700697) & Replace(Url_Others_Interface_cmbValue1UrlList_Get(), "'", "''") & Support.AssemblyResolver.ComposeText(2, 1L, 1261704540)
            End If
        End If

        '--------------------------------------------

        _state.UrlTable.Clear()
        command.CommandText = sql
        _state.Adapter.SelectCommand = command
        ' Nothing from this execution is used; Fill below runs the same select command again to
        ' load the rows.
        _state.Adapter.SelectCommand.ExecuteNonQuery()
        ' The record count label reads UrlTable, so it matches only the query from this call.
        _state.Adapter.Fill(_state.UrlTable)

    End Sub

    '---------------------------------------------------------------------------------------------
    '                       Public Interface Functions start here 
    '---------------------------------------------------------------------------------------------
    Sub Url_Process_Root()

        ' The search box is read through Url_Interface_txtUrl_Get, so the text is normalized
        ' before the keyword is extracted and written back.
        Url_Interface_txtUrl_Fill(Support.TextResources.ExtractKeyword(Url_Interface_txtUrl_Get()))

    End Sub

#Region "CmbCommandUrl"

    Sub Url_Interface_CmbCommandUrl_Add(ByVal sValue As String)

        ' The items in FilterSelector are the command names that HandleProcessCommand dispatches
        ' on.
        Me.FilterSelector.Items.Add(sValue)

    End Sub
    '--------------------------------------------
    Sub Url_Interface_CmbCommandUrl_Fill(ByVal sValue As String)

        Me.FilterSelector.Text = sValue

    End Sub
    '--------------------------------------------
    Function Url_Interface_CmbCommandUrl_Get() As String

        Return Me.FilterSelector.Text

    End Function
    '--------------------------------------------
    Sub Url_Interface_CmbCommandUrl_Clear()

        Me.FilterSelector.Items.Clear()

    End Sub

#End Region

#Region "txtUrl"

    Sub Url_Interface_txtUrl_Fill(ByVal sValue As String)

        Me.GetSearchTextBox().Text = sValue

    End Sub
    '--------------------------------------------
    Function Url_Interface_txtUrl_Get() As String

        ' Every read returns normalized text, while Url_Interface_txtUrl_Fill writes its value
        ' unchanged, so reading back a filled value may give a different string.
        Return Support.TextResources.NormalizeText(Me.GetSearchTextBox().Text.Clone)

    End Function

#End Region

#Region "cmbNote"

    Sub Url_Interface_CmbNote_Add(ByVal sValue As String)

        Me.ListComboBox.Items.Add(sValue)

    End Sub
    '--------------------------------------------
    Sub Url_Interface_CmbNote_Fill(ByVal sValue As String)

        Me.ListComboBox.Text = sValue

    End Sub
    '--------------------------------------------
    Sub Url_Interface_CmbNote_Clear()

        Me.ListComboBox.Items.Clear()

    End Sub
    '--------------------------------------------
    Function Url_Interface_cmbNote_Get() As String

        Return Me.ListComboBox.Text.Clone

    End Function

#End Region

#Region "cmbStatusUrl"

    Sub Url_Interface_CmbStatusUrl_Add(ByVal sValue As String)

        Me.ThemeSelector.Items.Add(sValue)

    End Sub
    '--------------------------------------------
    Sub Url_Interface_CmbStatusUrl_Fill(ByVal sValue As String)

        Me.ThemeSelector.Text = sValue

    End Sub
    '--------------------------------------------
    Sub Url_Interface_CmbStatusUrl_Clear()

        Me.ThemeSelector.Items.Clear()

    End Sub
    '--------------------------------------------
    Function Url_Interface_CmbStatusUrl_Get() As String

        Return Me.ThemeSelector.Text.Clone

    End Function

#End Region

#Region "cmbAlexa"

    Sub Url_Interface_CmbAlexa_Add(ByVal sValue As String)

        Me.GetListCombo().Items.Add(sValue)

    End Sub
    '--------------------------------------------
    Sub Url_Interface_CmbAlexa_Fill(ByVal sValue As String)

        Me.GetListCombo().Text = sValue

    End Sub
    '--------------------------------------------
    Function Url_Interface_CmbAlexa_Get() As String

        ' Empty text reads as "0", so callers always get a value; otherwise commas are removed, so
        ' "1,234,567" returns "1234567".
        If Len(Me.GetListCombo().Text.Clone) = 0 Then

            Return "0"

        Else

            Dim temp As String
            temp = Me.GetListCombo().Text.Clone
            Return temp.Replace(",", "")

        End If

    End Function

#End Region

#Region "lblRecordCountUrl"

    Sub Url_RecordCount_lblRecordCountUrl_Fill()
        ' Shows the row count of UrlTable as it stands; for example, 12 rows gives "12 Records".
        GetStatusLabelValue().Text = _state.UrlTable.Rows.Count & " Records"
    End Sub

#End Region

#Region "Other functions"

    ''' <summary>
    ''' Compares the command combo text with each name in turn. "Archive" only shows a message here,
    ''' "Delete" and "UrlAfterLastEntry" share one routine, and two values lead to the clear
    ''' routine. Text that matches no name does nothing.
    ''' </summary>
    Private Sub HandleProcessCommand(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click

        If Url_Interface_CmbCommandUrl_Get() = "Archive" Then
            MsgBox("A copy of your database was saved in the ArchivedData folder.")
        ElseIf Url_Interface_CmbCommandUrl_Get() = "Add" Then
            Url_Event_Process_Add()
        ElseIf Url_Interface_CmbCommandUrl_Get() = "Update" Then
            Url_Event_Process_Update()
        ElseIf Url_Interface_CmbCommandUrl_Get() = "Delete" Or _
            Url_Interface_CmbCommandUrl_Get() = "UrlAfterLastEntry" Then
            Url_Event_Process_Delete()
        ElseIf Url_Interface_CmbCommandUrl_Get() = "DeleteAccepted" Then
            Url_Event_Process_DeleteAccepted()
        ElseIf Url_Interface_CmbCommandUrl_Get() = "DeleteRejected" Then
            Url_Event_Process_DeleteRejected()
        ElseIf Url_Interface_CmbCommandUrl_Get() = "DeleteEmpty" Then
            Url_Event_Process_DeleteEmpty()
        ElseIf Url_Interface_CmbCommandUrl_Get() = "Clear" Then
            Url_Event_Process_Clear()
        ElseIf Url_Interface_CmbCommandUrl_Get() = Support.AssemblyResolver.ComposeText(0, 7L, 1261709958) Then
            Url_Event_Process_Clear()
        End If

    End Sub

#End Region

#End Region

#Region "Event Handlers"

    Public Sub Url_Event_Process_Add()

        ' Validation runs before any write, so an invalid entry leaves the data, the view and the
        ' inputs untouched.
        If Not Url_Helper_IsValid() Then Exit Sub

        ' For one plan type only, the keyword must also pass the admin-mode check before the add
        ' goes ahead.
        If modCommon.sPlanType = Support.AssemblyResolver.ComposeText(0, 13L, 1261707899) Then
            If Not Url_AdminMode_Helper_IsKeywordValid() Then Exit Sub
        End If

        Url_Process_Add()

        ' The view is refilled before the inputs are cleared, so the new record appears and the
        ' form is then ready for the next entry.
        Url_Process_Fill()

        Url_Process_Clear()

    End Sub
    '--------------------------------------------
    Public Sub Url_Event_Process_Update()

        ' Unlike Add, the update runs without the validity check.
        Url_Process_Update()

        Url_Process_Fill()

        Url_Process_Clear()

        ' After the refresh, the position moves to the top row and the inputs are reloaded from
        ' the grid, so the form reflects the refreshed data.
        Url_Process_CurrentPositionAtTop()

        Url_Process_FillFromGrid()

    End Sub
    '--------------------------------------------
    Public Sub Url_Event_Process_UpdateBulk()

        Url_Process_UpdateBulk()

        ' All rows are deselected before the refill, so the only selection left afterwards is the
        ' one restored below.
        Url_Process_SelectAll(False)

        Url_Process_Fill()

        ' UrlGridRowIndex is used as a row index. This guard keeps it in range, e.g. UrlGridRowIndex 5
        ' needs at least 6 rows.
        If GetResultsGrid().Rows.Count > UrlGridRowIndex Then
            GetResultsGrid().Rows.Item(CInt(UrlGridRowIndex)).Selected = True
            GetResultsGrid().FirstDisplayedScrollingRowIndex = CInt(UrlGridRowIndex)
        End If

        ' The note is reloaded after the selection is restored and before the inputs are cleared.
        Url_Process_FillNote()

        Url_Process_Clear()

    End Sub

#End Region

End Class
End Namespace
