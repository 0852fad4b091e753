Imports Support

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    Private commandLabel2 As System.Windows.Forms.Label
    Private UrlGridRowIndex As Long

#Region " UrlType"

    ''' <summary>
    ''' Delete the currently selected UrlType
    ''' </summary>
    Public Sub UrlType_Event_Process_Delete()
        ' The id is looked up from the trimmed combo text and is -1 when no stored category
        ' matches.
        Dim _Long_UrlTypeId As Long = UrlType_Helper_GetUrlTypeId(UrlType_Interface_cmbUrlType_Get())

        ' A category that existing urls still use is refused before the user is asked to confirm,
        ' so it is never deleted.
        If UrlType_Helper_IsUrlTypeApplied(_Long_UrlTypeId) Then
            MsgBox("This UrlType has already been applied to existing urls.", MsgBoxStyle.OkOnly)
            Exit Sub
        Else
            ' This flag is True when the user answers No, so Exit Sub cancels the delete and only
            ' a Yes answer goes on.
            Dim _Bool_IsUserSureTheyWantToDeleteTheUrlType As Boolean = MsgBox("Would you like to delete this UrlType?", MsgBoxStyle.YesNo) = MsgBoxResult.No
            If _Bool_IsUserSureTheyWantToDeleteTheUrlType Then Exit Sub
        End If

        ' The delete runs first, then the form is cleared, then the list is reloaded so the
        ' removed category no longer appears.
        _state.UrlTypeId = _Long_UrlTypeId
        UrlType_Process_Delete()
        UrlType_Process_Clear()
        LoadUrlTypeData()
    End Sub


    ''' <summary>
    ''' Processes the request to clear or reset the UrlType
    ''' </summary>
    Public Sub UrlType_Event_Process_Clear()

    End Sub


    ''' <summary>
    ''' Refreshes the selected UrlType
    ''' </summary>
    Public Sub UrlType_Event_Process_Refresh()
        ' UrlTypeId holds the selected URL type's id, and it must be set before the fill calls that
        ' read it.
        _state.UrlTypeId = UrlType_Helper_GetUrlTypeId(UrlType_Interface_cmbUrlType_Get())
        Url_Process_Fill()
        Url_Process_FillNote()
    End Sub


    ''' <summary>
    ''' Initializes the UrlType controls
    ''' </summary>
    Public Sub UrlType_Process_initialize()

        ''   Set the current selected url type to a -1 because it's not valid yet
        _state.UrlTypeId = -1

        UrlType_Interface_CmbCommandUrlType_Add("")
        UrlType_Interface_CmbCommandUrlType_Add("New Google")
        UrlType_Interface_CmbCommandUrlType_Add("New Wiki")
        UrlType_Interface_CmbCommandUrlType_Add("")
        UrlType_Interface_CmbCommandUrlType_Add("New ASPX")

    End Sub

    Private Sub ReloadUrlTypeSelection()
        _state.UrlTypeId = UrlType_Helper_GetUrlTypeId(UrlType_Interface_cmbUrlType_Get())
        Url_Process_Fill()
        Url_Process_FillNote()
    End Sub

    ''' <summary>
    ''' Fills the UrlType list from the database
    ''' </summary>
    Private Sub LoadUrlTypeData()
        ' The list is emptied first so repeated loads do not add duplicate entries.
        UrlType_Interface_cmbUrlType_Clear()
        Dim _Str_Sql As String = Replace("", CStr(currentId), "")
        Db_Data_Execute("", _Str_Sql)

        ' One entry is added per result row, and an empty result leaves the list empty.
        For i As Integer = 0 To Database.ResultTable.Rows.Count - 1
            UrlType_Interface_cmbUrlType_Add(CStr(Database.ResultTable.Rows(i)("")))
        Next
    End Sub

    ''' <summary>
    ''' Adds a new UrlType
    ''' </summary>
    Public Sub UrlType_Process_Add()
        Dim _Arr_Str_SqlStatement(4) As String
        _Arr_Str_SqlStatement(0) = "INSERT INTO UrlType (UrlType,UrlType_Note) VALUES ('"
        ' currentId goes into the UrlType column and the typed name goes into UrlType_Note.
        _Arr_Str_SqlStatement(1) = CStr(currentId)
        _Arr_Str_SqlStatement(2) = "','"
        ' Single quotes are doubled so a name such as O'Neil becomes O''Neil and stays inside the
        ' SQL literal.
        _Arr_Str_SqlStatement(3) = Replace(UrlType_Interface_cmbUrlType_Get(), "'", "''")
        _Arr_Str_SqlStatement(4) = "')"
        ' With currentId 5 and the name News, this builds INSERT INTO UrlType
        ' (UrlType,UrlType_Note) VALUES ('5','News').
        Dim _Str_Sql As String = String.Concat(_Arr_Str_SqlStatement)
        Db_Data_Execute("", _Str_Sql)

        ' The new id is read back by name and stays -1 if no row matches.
        _state.UrlTypeId = UrlType_Helper_GetUrlTypeId(UrlType_Interface_cmbUrlType_Get())
    End Sub


    ''' <summary>
    ''' Updates the currently selected UrlType
    ''' </summary>
    Public Sub UrlType_Process_Update()
        Dim _Str_Sql As String = "" & Replace(UrlType_Interface_cmbUrlType_Get(), "'", "''") & "" & CStr(_state.UrlTypeId)
        Db_Data_Execute("", _Str_Sql)
    End Sub


    ''' <summary>
    ''' Deletes the currently selected UrlType
    ''' </summary>
    Public Sub UrlType_Process_Delete()
        commandText = "" & CStr(_state.UrlTypeId)
        Db_Data_Execute("", commandText)

        commandText = "" & CStr(_state.UrlTypeId)
        Db_Data_Execute("", commandText)

    End Sub


    ''' <summary>
    ''' Clear the user interface of UrlType 
    ''' </summary>
    Public Sub UrlType_Process_Clear()
        ' The text is set first, then the item list is emptied.
        UrlType_Interface_cmbUrlType_Fill("Task")
        UrlType_Interface_cmbUrlType_Clear()
    End Sub

    ''' <summary>
    ''' Returns the UrlTypeId for a given UrlType
    ''' </summary>
    Public Function UrlType_Helper_GetUrlTypeId(ByVal sUrlType As String) As Long
        Dim _Id_Exists As Boolean = False
        ' The result is -1 when no row matches, and only the first row is used when several do.
        UrlType_Helper_GetUrlTypeId = -1

        Dim _Str_Sql As String = "" & Replace(sUrlType, "'", "''") & "" & CStr(currentId)
        Db_Data_Execute("", _Str_Sql)

        _Id_Exists = Database.ResultTable.Rows.Count > 0
        If _Id_Exists Then
            UrlType_Helper_GetUrlTypeId = CLng(Database.ResultTable.Rows(0)("UrlTypeId"))
        End If

    End Function


    ''' <summary>
    ''' Returns true if a given UrlType is available to be applied in the database
    ''' </summary>
    Public Function UrlType_Helper_IsUrlTypeAvailable(ByVal sUrlType As String) As Boolean
        Dim _Id_Exists As Boolean = False
        ' The result is True only when the query returns rows.
        UrlType_Helper_IsUrlTypeAvailable = False

        Dim _Str_Sql As String = "" & Replace(sUrlType, "'", "''") & "" & CStr(currentId)
        Db_Data_Execute("", _Str_Sql)

        _Id_Exists = Database.ResultTable.Rows.Count > 0
        If Not _Id_Exists Then
            Exit Function
        Else
            UrlType_Helper_IsUrlTypeAvailable = True
        End If

    End Function


    ''' <summary>
    ''' returns true if the given urlTypeId has been applied to any existing urls
    ''' </summary>
    Public Function UrlType_Helper_IsUrlTypeApplied(ByVal iUrlTypeId As Integer) As Boolean
        Dim _Id_Exists As Boolean = False
        UrlType_Helper_IsUrlTypeApplied = False

        Dim _Str_Sql As String = "" & CStr(iUrlTypeId) & "" & CStr(currentId)
        Db_Data_Execute("", _Str_Sql)

        ' Any matching row counts as applied.
        _Id_Exists = Database.ResultTable.Rows.Count > 0
        If _Id_Exists Then
            UrlType_Helper_IsUrlTypeApplied = True
            Exit Function
        End If
        UrlType_Helper_IsUrlTypeApplied = False

    End Function

    ''' <summary>
    ''' Creates a new UrlType and returns the UrlTypeId of that new UrlType
    ''' </summary>
    Public Function UrlType_Helper_CreateNewUrlType(ByVal sUrlType As String) As Long
        Dim _Id_Exists As Boolean = False
        ' The result is -1 if the lookup after the insert finds no row.
        UrlType_Helper_CreateNewUrlType = -1

        ''  Insert the requested UrlType
        Dim _str_sql As String = String.Concat(New String() {"INSERT INTO UrlType (UrlType,UrlType_Note) VALUES ('", CStr(currentId), "','", Replace(sUrlType, "'", "''"), "')"})
        Db_Data_Execute("", _str_sql)

        ''  Get the newly created Id for the requested UrlType
        _str_sql = "" & Replace(sUrlType, "'", "''") & "" & CStr(currentId)
        Db_Data_Execute("", _str_sql)

        _Id_Exists = Database.ResultTable.Rows.Count > 0
        If _Id_Exists Then
            UrlType_Helper_CreateNewUrlType = CLng(Database.ResultTable.Rows(0)("UrlTypeId"))
            Exit Function
        End If

    End Function


#Region " UI Controls - UrlType "

    Public Sub UrlType_Interface_CmbCommandUrlType_Add(ByVal sValue As String)
        SourceSelector.Items.Add(sValue)
    End Sub

    Public Sub UrlType_Interface_CmbCommandUrlType_Fill(ByVal sValue As String)
        SourceSelector.Text = sValue
    End Sub

    Public Function UrlType_Interface_CmbCommandUrlType_Get() As String
        UrlType_Interface_CmbCommandUrlType_Get = SourceSelector.Text
    End Function

    Public Sub UrlType_Interface_CmbCommandUrlType_Clear()
        SourceSelector.Items.Clear()
    End Sub

    Public Sub UrlType_Interface_cmbUrlType_Add(ByVal sValue As String)
        RegionComboBox.Items.Add(sValue)
    End Sub

    Public Sub UrlType_Interface_cmbUrlType_Fill(ByVal sValue As String)
        RegionComboBox.Text = sValue
    End Sub

    Public Function UrlType_Interface_cmbUrlType_Get() As String
        ' Surrounding spaces are trimmed so they do not change the lookups or the stored name.
        UrlType_Interface_cmbUrlType_Get = Trim(RegionComboBox.Text)
    End Function


    Public Sub UrlType_Interface_cmbUrlType_Clear()
        RegionComboBox.Items.Clear()
    End Sub


#End Region

#End Region

#Region " Url"
#Region " Initialization "

    Public Sub _Url_()

    End Sub

#End Region

    Private Sub OnUrlGridRowChanged(sender As Object, e As System.EventArgs) Handles ResultsGrid.Click
        ' UrlGridRowIndex keeps the zero-based index of the current grid row.
        UrlGridRowIndex = GetResultsGrid().CurrentRow.Index
        Url_Process_FillFromGrid()
    End Sub


    Private Sub OnSelectAllClicked(sender As Object, e As System.EventArgs) Handles OptionCheckBox.Click
        ' The select-all state is applied first, then the grid is refilled to show it.
        Url_Process_SelectAll(Url_Interface_chkAll_Get())
        Url_Process_Fill()
    End Sub

    Private Sub OnGridScrollRequested(sender As Object, e As System.EventArgs) Handles ResultsGrid.Sorted
        ' This scrolls the grid so the current row becomes the first visible row.
        GetResultsGrid().FirstDisplayedScrollingRowIndex = GetResultsGrid().CurrentRow.Index
    End Sub

    Private Sub OnUrlCellClicked(sender As Object, e As System.EventArgs) Handles ResultsGrid.CellDoubleClick
        Dim _Bool_CellValue As Boolean = CBool(GetResultsGrid().CurrentRow.Cells("Run").Value)
        ' The address is opened only when the row's Run cell is unchecked.
        If Not _Bool_CellValue Then
            Url_Process_Go(CStr(GetResultsGrid().CurrentRow.Cells("URL").Value))

        End If
    End Sub

    Public Sub Url_Process_Go(ByVal sUrl As String)
        ' Process.Start hands the address to the shell, which opens it in the default browser.
        Process.Start("" & sUrl)
    End Sub
#End Region

End Class
End Namespace
