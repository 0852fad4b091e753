Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

#Region "Url Initialize/Reset"
    ''' <summary>
    ''' The command items are the names HandleProcessCommand compares, in its order. The status items
    ''' are the status values the delete commands look for.
    ''' </summary>
    Public Sub Url_Process_Initialize()
        ' - COMBO BOX - Command
        Url_Interface_CmbCommandUrl_Add("Archive")
        Url_Interface_CmbCommandUrl_Add("Add")
        Url_Interface_CmbCommandUrl_Add("Update")
        Url_Interface_CmbCommandUrl_Add("Delete")
        Url_Interface_CmbCommandUrl_Add("UrlAfterLastEntry")
        Url_Interface_CmbCommandUrl_Add("DeleteAccepted")
        Url_Interface_CmbCommandUrl_Add("DeleteRejected")
        Url_Interface_CmbCommandUrl_Add("DeleteEmpty")
        Url_Interface_CmbCommandUrl_Add("Clear")
        Url_Interface_CmbCommandUrl_Add(Support.AssemblyResolver.ComposeText(0, 7L, 1261709958))
        ' - COMBO BOX - Status
        Url_Interface_CmbStatusUrl_Add("Accepted")
        Url_Interface_CmbStatusUrl_Add("Rejected")
        Url_Interface_CmbStatusUrl_Add("Empty")
        ' - Inner Functions
        UrlType_Process_initialize()
        Url_List_Process_Initialize()
        Url_List_Move_Process_Initialize()
        Url_Others_Order_Process_Initialize()
        Url_Others_Select_Process_Initialize()
    End Sub
    ''' <summary>
    ''' Resetting takes effect on the next Url_Data_Open, which writes this -1 into the query.
    ''' </summary>
    Public Sub Url_Process_Reset()
        _state.UrlTypeId = -1
    End Sub
    ''' <summary>
    ''' The grid is bound again on every fill, because the research tab binds another table to it.
    ''' The record count is filled after the grid so it reflects the reloaded table.
    ''' </summary>
    Public Sub Url_Process_Fill()
        Url_Data_Open()
        GetResultsGrid().DataSource = _state.UrlTable
        Url_RecordCount_lblRecordCountUrl_Fill()
    End Sub
#End Region

#Region "Url Cell"
    ''' <summary>
    ''' Lists each note of the loaded urls once in the note box. Call it after Url_Process_Fill.
    ''' </summary>
    Public Sub Url_Process_FillNote()
        Url_Interface_CmbNote_Clear()
        For Each oRow As DataRow In _state.UrlTable.DefaultView.ToTable(True, "Note").Rows
            Url_Interface_CmbNote_Add(Convert.ToString(oRow("Note")))
        Next
    End Sub
    ''' <summary>
    ''' Needs a current row in the grid. The edit fields are cleared first, so a null cell leaves
    ''' its field empty rather than keeping the previous url's value.
    ''' </summary>
    Public Sub Url_Process_FillFromGrid()
        Url_Process_Clear()
        ' - Url
        If Not IsDBNull(GetResultsGrid().CurrentRow.Cells("URL").Value) Then
            Url_Interface_txtUrl_Fill(CStr(GetResultsGrid().CurrentRow.Cells("URL").Value))
        End If
        ' - Note
        If Not IsDBNull(GetResultsGrid().CurrentRow.Cells("Note").Value) Then
            Url_Interface_CmbNote_Fill(CStr(GetResultsGrid().CurrentRow.Cells("Note").Value))
        End If
        ' - Status
        If Not IsDBNull(GetResultsGrid().CurrentRow.Cells("Status").Value) Then
            Url_Interface_CmbStatusUrl_Fill(CStr(GetResultsGrid().CurrentRow.Cells("Status").Value))
        End If
    End Sub
#End Region

#Region "Url Edit"
    ''' <summary>
    ''' The new url goes into the current category (currentId) and url type (_state.UrlTypeId).
    ''' </summary>
    Public Sub Url_Process_Add()
        command.Parameters.Clear()
        ' The "?" placeholders are bound by position.
        command.Parameters.AddWithValue("URL", Url_Interface_txtUrl_Get())
        command.Parameters.AddWithValue("Note", Url_Interface_cmbNote_Get())
        command.Parameters.AddWithValue("Status", Url_Interface_CmbStatusUrl_Get())
        command.Parameters.AddWithValue("Category_Id", currentId)
        command.Parameters.AddWithValue("UrlType_Id", _state.UrlTypeId)
        Db_Data_Execute("ManagerUrls", "INSERT INTO LINKS (URL, Note, Status, Category_Id, UrlType_Id) VALUES (?, ?, ?, ?, ?)")
        ' The shared command is cleared so these parameters are not passed to the next statement.
        command.Parameters.Clear()
    End Sub
    ''' <summary>
    ''' Updates the grid's current url, whose id Url_Helper_GetCurrentUrlId reads from the first cell.
    ''' </summary>
    Public Sub Url_Process_Update()
        Url_Helper_GetCurrentUrlId()
        command.Parameters.Clear()
        command.Parameters.AddWithValue("URL", Url_Interface_txtUrl_Get())
        command.Parameters.AddWithValue("Note", Url_Interface_cmbNote_Get())
        command.Parameters.AddWithValue("Status", Url_Interface_CmbStatusUrl_Get())
        command.Parameters.AddWithValue("URL_ID", CurrentUrlId)
        Db_Data_Execute("ManagerUrls", "UPDATE LINKS SET URL = ?, Note = ?, Status = ? WHERE URL_ID = ?")
        command.Parameters.Clear()
    End Sub
    ''' <summary>
    ''' Gives every selected url the note and status of the edit fields. The last grid row is the
    ''' new-row placeholder and is skipped.
    ''' </summary>
    Public Sub Url_Process_UpdateBulk()
        For i As Integer = 0 To GetResultsGrid().Rows.Count - 2
            If GetResultsGrid().Rows(i).Cells("Selected").Value = True Then
                command.Parameters.Clear()
                command.Parameters.AddWithValue("Note", Url_Interface_cmbNote_Get())
                command.Parameters.AddWithValue("Status", Url_Interface_CmbStatusUrl_Get())
                command.Parameters.AddWithValue("URL_ID", GetResultsGrid().Rows(i).Cells(0).Value)
                Db_Data_Execute("ManagerUrls", "UPDATE LINKS SET Note = ?, Status = ? WHERE URL_ID = ?")
                command.Parameters.Clear()
            End If
        Next
    End Sub
#End Region

End Class
End Namespace
