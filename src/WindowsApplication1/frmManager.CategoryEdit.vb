' Handles category records for the manager form. The EditButton handler reads the action chosen in
' the edit combo and dispatches it to an Add, Update, Delete, Clear or Move handler, each of which
' checks its preconditions, writes through a SQL builder, then requeries and refills the views.
' All SQL goes through Db_Data_Execute, which reuses the shared form-level command and the adapter
' held in _state, so parameters a caller sets must be cleared before the next statement runs. The
' category name is read from and written to SourceComboBox, and the record label reflects
' categoryTable and _state.CategoryRow.
Imports Mono.Data.Sqlite
Imports Support

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    Private ReportFormatCombo As ComboBox

#Region "frmManager - Category Data Process"

    ''' <summary>
    ''' Each branch puts the SQL on the shared command, installs it as the adapter's SelectCommand
    ''' and runs it. The first three branches do only that, while the fourth also empties
    ''' Database.ResultTable first and then fills it through the adapter, so only that type leaves
    ''' query results behind. An sUrlType that matches none of the four runs nothing.
    ''' </summary>
    Public Sub Db_Data_Execute(sUrlType As String, sSql As String)
        If sUrlType = AssemblyResolver.ComposeText(0, 1L, 1261713330) Then
            command.CommandText = sSql
            _state.Adapter.SelectCommand = command
            _state.Adapter.SelectCommand.ExecuteNonQuery()
        ElseIf sUrlType = AssemblyResolver.ComposeText(8, 11L, 1261713329) Then
            command.CommandText = sSql
            _state.Adapter.SelectCommand = command
            _state.Adapter.SelectCommand.ExecuteNonQuery()
        ElseIf sUrlType = AssemblyResolver.ComposeText(3, 15L, 1261713283) Then
            command.CommandText = sSql
            _state.Adapter.SelectCommand = command
            _state.Adapter.SelectCommand.ExecuteNonQuery()
        ElseIf sUrlType = AssemblyResolver.ComposeText(6, 12L, 1261713297) Then
            Database.ResultTable.Clear()
            command.CommandText = sSql
            _state.Adapter.SelectCommand = command
            _state.Adapter.SelectCommand.ExecuteNonQuery()
            _state.Adapter.Fill(Database.ResultTable)
        End If
    End Sub

    Public Sub Category_Data_OpenConnection()
        ' The connection string is composed text in which any occurrence of the current working
        ' directory is replaced by a second composed string; the shared Database.Connection is
        ' then opened.
        Database.Connection.ConnectionString = Replace(AssemblyResolver.ComposeText(6, 7L, 1261713304), CurDir(), AssemblyResolver.ComposeText(4, 6L, 1261711037))
        Database.Connection.Open()
    End Sub

    Public Sub Category_Data_Close()
    End Sub

#End Region

#Region "frmManager - Category Interface Process"

    Public Sub Category_Interface_CmbNameCategory_Add(sValue As String)
        SourceComboBox.Items.Add(sValue)
    End Sub

    Public Sub Category_Interface_CmbNameCategory_Fill(sValue As String)
        SourceComboBox.Text = sValue
    End Sub

    Public Function Category_Interface_CmbNameCategory_Get() As String
        Dim sValue As String

        sValue = SourceComboBox.Text
        Return sValue
    End Function

    Public Sub Category_Interface_CmbNameCategory_Clear()
        SourceComboBox.Items.Clear()
    End Sub

    ''' <summary>
    ''' Writes the position label from categoryTable; an empty table shows "0/0" and ignores the row
    ''' index.
    ''' </summary>
    Public Sub Category_RecordCount_lblRecordCountCategory_Fill()
        Dim bDataAvailable As Boolean

        bDataAvailable = categoryTable.Rows.Count > 0

        If bDataAvailable Then
            ' CategoryRow counts from zero, so CategoryRow 0 with CategoryCount 12 shows the prefix
            ' followed by "1/12".
            GetDetailLabel3().Text = AssemblyResolver.ComposeText(6, 9L, 1261710997) & CStr(_state.CategoryRow + 1) & "/" & CStr(CategoryCount)
        Else
            GetDetailLabel3().Text = "0/0"
        End If
    End Sub

    Private Sub HandleCategoryEditAction(sender As Object, e As EventArgs) Handles EditButton.Click
        ' When the edit combo holds this one composed value, the user only gets a message and no
        ' action runs.
        Dim bStatusCategoryAvailable As Boolean = Category_Edit_Interface_CmbCategoryEdit_Get() = AssemblyResolver.ComposeText(2, 9L, 1261713086)

        If bStatusCategoryAvailable Then
            MsgBox(AssemblyResolver.ComposeText(5, 10L, 1261707791), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' The Case labels must match the strings loaded by Category_Edit_Process_Initialize; any
        ' other text falls through and does nothing.
        Select Case Category_Edit_Interface_CmbCategoryEdit_Get()
            Case "Add"
                Category_Edit_Event_Add()
            Case "Update"
                Category_Edit_Event_Update()
            Case "Delete", AssemblyResolver.ComposeText(4, 11L, 1261711078)
                Category_Edit_Event_Delete()
            Case "Clear"
                Category_Edit_Event_Clear()
            Case "Move Category"
                Category_Edit_Event_MoveCategory()
        End Select
    End Sub

#End Region

#Region "frmManager - Category Edit Process"

    Public Sub Category_Edit_Event_Add()
        Dim bStatusPlanType As Boolean
        Dim bStatusCategoryValid As Boolean
        Dim bStatusCategoryEditValid As Boolean

        ' Adding goes ahead only when sPlanType is "Modification" and both validators pass;
        ' otherwise the click is silently ignored.
        bStatusPlanType = sPlanType = "Modification"

        If bStatusPlanType Then

            bStatusCategoryValid = Mode_Helper_IsCategoryValid()

            If bStatusCategoryValid Then
                bStatusCategoryEditValid = Category_Helper_IsValid()

                If bStatusCategoryEditValid Then
                    ' The keyword type, keyword, URL type and URL views are cleared before the
                    ' insert so they stop showing the previous category's data; after the requery
                    ' the cursor moves to the new category by the name still in SourceComboBox.
                    KeywordType_Edit_Process_Clear()
                    Keyword_Edit_Process_Clear()
                    UrlType_Process_Clear()
                    Url_Process_Clear()
                    Category_Edit_Process_Add(Category_Interface_CmbNameCategory_Get())
                    Category_Data_Requery()
                    Category_Process_GoToCategory(Category_Interface_CmbNameCategory_Get())
                    Category_Process_Fill()
                    Category_Process_FillOpt()
                    Url_Process_FillNote()
                End If
            End If
        End If
    End Sub

    Public Sub Category_Edit_Event_Update()
        Dim bStatusCategoryAvailable As Boolean

        ' Update is refused with a message when Category_Helper_IsCategoryAvailable reports true.
        bStatusCategoryAvailable = Category_Helper_IsCategoryAvailable()

        If bStatusCategoryAvailable Then
            MsgBox(AssemblyResolver.ComposeText(6, 10L, 1261711042), MsgBoxStyle.OkOnly)
        Else

            Category_Edit_Process_Update()
            ' Requery and refill happen before navigating, so GoToCategory searches the refreshed
            ' rows for the name.
            Category_Data_Requery()
            Category_Process_Fill()
            Category_Process_FillOpt()
            Url_Process_FillNote()
            Category_Process_GoToCategory(Category_Interface_CmbNameCategory_Get())
        End If

    End Sub

    Public Sub Category_Edit_Event_Delete()
        Dim bStatusCategory As Boolean
        Dim bStatusCategoryApplied As Boolean
        Dim bStatusCategoryYes As Boolean

        ' Only the "Category" value takes this first branch, where the delete is blocked while the
        ' category is still applied.
        bStatusCategory = Category_Edit_Interface_CmbCategoryEdit_Get() = "Category"

        If bStatusCategory Then

            bStatusCategoryApplied = Category_Helper_IsCategoryApplied()

            If bStatusCategoryApplied Then
                MsgBox(AssemblyResolver.ComposeText(1, 4L, 1261710597), MsgBoxStyle.OkOnly)
            Else
                Category_Edit_Process_Delete()
                Category_Data_Requery()
                Category_Process_Fill()
                Category_Process_FillOpt()
                Url_Process_FillNote()
            End If

        Else
            ' Otherwise the Yes/No prompt appears only when the combo equals this composed value,
            ' and answering No cancels. If the comparison fails, bStatusCategoryYes keeps its
            ' default False, so the delete runs without a prompt.
            bStatusCategoryApplied = Category_Edit_Interface_CmbCategoryEdit_Get() = AssemblyResolver.ComposeText(4, 5L, 1261711078)

            If bStatusCategoryApplied Then
                bStatusCategoryYes = MsgBox(AssemblyResolver.ComposeText(1, 15L, 1261707579), MsgBoxStyle.YesNo) = MsgBoxResult.No
            End If

            If bStatusCategoryYes Then

            Else
                Category_Edit_Process_Delete()
                Category_Data_Requery()
                Category_Process_Fill()
                Category_Process_FillOpt()
                Url_Process_FillNote()
            End If
        End If

    End Sub

    Public Sub Category_Edit_Event_Clear()

        ' Resets the category name text to "Add"; no database work happens.
        Category_Interface_CmbNameCategory_Fill("Add")

    End Sub

    Public Sub Category_Edit_Event_MoveCategory()
        ' Moving reuses the country move routine and refills the views without a requery.
        Country_Edit_Process_MoveCountry()
        Category_Process_Fill()
        Category_Process_FillOpt()
    End Sub

    Public Sub Category_Edit_Process_Initialize()

        ' The order here is the order shown in the edit combo, and each string must match a label
        ' in the dispatcher.
        Category_Edit_Interface_CmbCategoryEdit_Add("Add")
        Category_Edit_Interface_CmbCategoryEdit_Add("Update")
        Category_Edit_Interface_CmbCategoryEdit_Add("Delete")
        Category_Edit_Interface_CmbCategoryEdit_Add(AssemblyResolver.ComposeText(4, 7L, 1261711078))
        Category_Edit_Interface_CmbCategoryEdit_Add("Clear")
        Category_Edit_Interface_CmbCategoryEdit_Add("Move Category")

    End Sub

    Public Sub Category_Edit_Process_Add(sCategory As String)
        Dim sSql As String

        command.Parameters.Clear()
        ' If() turns a Nothing name into an empty string so the parameter always has a value; the
        ' single "?" placeholder is positional and binds to this parameter.
        command.Parameters.AddWithValue("NameCategory", If(sCategory, ""))

        ' CountryId is written into the SQL as a number. For example, 7 gives "values (?,7)".
        sSql = String.Concat(New String() {"insert into tblListCategory (NameCategory,TypeList) values (", _
                                     "?", ",", CStr(_state.CountryId), ")"})

        Db_Data_Execute("Category", sSql)

        ' Clearing afterwards stops this parameter from binding to the next statement run on the
        ' shared command.
        command.Parameters.Clear()

    End Sub

    Public Sub Category_Edit_Process_Update()
        Dim sSql As String

        command.Parameters.Clear()
        command.Parameters.AddWithValue("NameCategory", If(Category_Interface_CmbNameCategory_Get(), ""))

        ' The filter is on TypeList, so every row whose TypeList equals currentId receives the new
        ' name; currentId is concatenated as a number, for example 3 gives "where TypeList = 3".
        sSql = "update tblListCategory set NameCategory = ?" &
                       " where TypeList = " & CStr(currentId)

        Db_Data_Execute("Category", sSql)

        command.Parameters.Clear()

    End Sub

#End Region

End Class
End Namespace
