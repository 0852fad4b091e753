' Manages the form's country list. SQL helpers look up a country's id, its name or whether it
' exists, and a data routine loads the whole country table into countryTable. Edit events add,
' rename or delete a country, or move categories to another one. The action picked in
' FilterComboBox2 is dispatched when CloseButton is clicked, and the country name is read as the
' trimmed text of CategoryComboBox. The helpers run their SQL through Db_Data_Execute and read the
' answer from Support.Database.ResultTable. Rename, delete and category moves act on
' _state.CountryId, which Add sets once the insert and reload are done.
Imports Mono.Data.Sqlite

Namespace WindowsApplication1
    Partial Public Class frmManager
        Inherits System.Windows.Forms.Form

        '#################################
        '###     FORM CONTROLS
        '#################################
        Private valueComboBox As System.Windows.Forms.ComboBox

        '#################################
        '###     DATABASE ACCESS OBJECTS
        '#################################
        Private SelectCommand As SqliteCommand
        Private SelectAdapter As SqliteDataAdapter

        '########################################
        '###     DATABASE ACCESS VARIABLES
        '########################################

        '#########################################################
        '###
        '###        DATABASE FUNCTIONS - COUNTRY
        '###
        '#########################################################

        '#########################################################
        '###     DATABASE HELPER COUNTRY
        '#########################################################
        Public Function Country_Helper_GetCountryIdFromName(ByVal sValue As String) As Long
            ' -1 is the not-found result. Callers must test for it, because any real id read from
            ' the table is returned through CLng.
            Country_Helper_GetCountryIdFromName = -1
            ' Quotes in the name are doubled so it stays one SQL string literal. For example, Cote
            ' d'Ivoire becomes 'Cote d''Ivoire'.
            commandText = "SELECT " & Db_Field_Country_Id & " FROM " & Db_Table_Country & " WHERE " & Db_Field_Country_Name & " = '" & Replace(sValue, "'", "''") & "'"
            Db_Data_Execute(Db_Table_Country, commandText)
            If Support.Database.ResultTable.Rows.Count > 0 Then
                ' Only the first row is read. If several rows share the name, the id of the first
                ' one returned wins.
                Country_Helper_GetCountryIdFromName = CLng(Support.Database.ResultTable.Rows(0)(Db_Field_Country_Id))
            End If
        End Function
        Public Function Country_Helper_GetCountryNameFromId(ByVal iValue As Long) As String
            ' The id is appended as a bare number, so 7 yields "... = 7" with no quotes.
            commandText = "SELECT " & Db_Field_Country_Name & " FROM " & Db_Table_Country & " WHERE " & Db_Field_Country_Id & " = " & iValue
            Db_Data_Execute(Db_Table_Country, commandText)
            If Support.Database.ResultTable.Rows.Count > 0 Then
                ' When no row matches, this assignment is skipped and the function returns
                ' Nothing, the default for String.
                Country_Helper_GetCountryNameFromId = CStr(Support.Database.ResultTable.Rows(0)(Db_Field_Country_Name))
            End If
        End Function
        Public Function Country_Helper_IsCountryAvailable(ByVal sCountry As String) As Boolean
            Dim sSql As String
            Country_Helper_IsCountryAvailable = False
            ' This overload empties the shared result table before querying, and then tests the
            ' name passed in instead of the combo box text.
            Support.Database.ResultTable.Clear()
            sSql = "SELECT " & Db_Field_Country_Name & " FROM " & Db_Table_Country & " WHERE " & Db_Field_Country_Name & " = '" & Replace(sCountry, "'", "''") & "'"
            Db_Data_Execute(Db_Table_Country, sSql)
            If Support.Database.ResultTable.Rows.Count > 0 Then
                Country_Helper_IsCountryAvailable = True
            End If
        End Function
        Public Function Country_Helper_IsCountryAvailable() As Boolean
            Dim sSql As String
            Country_Helper_IsCountryAvailable = False
            ' Tests the trimmed combo box text. Update and Delete use this overload to decide
            ' whether the typed name already exists.
            sSql = "SELECT " & Db_Field_Country_Name & " FROM " & Db_Table_Country & " WHERE " & Db_Field_Country_Name & " = '" & Replace(Country_Interface_CmbCountry_Get(), "'", "''") & "'"
            Db_Data_Execute(Db_Table_Country, sSql)
            If Support.Database.ResultTable.Rows.Count > 0 Then
                Country_Helper_IsCountryAvailable = True
            End If
        End Function

        '#########################################################
        '###     DATABASE DATA COUNTRY
        '#########################################################
        '###     Initialize 
        '#########################################################
        Public Sub Country_Data_Initialize()
            ' Country_Data_Open assigns the connection again, so Initialize is only needed where
            ' the command is used before any Open.
            SelectCommand.Connection = Support.Database.Connection
        End Sub

        '#########################################################
        '###     Open 
        '#########################################################
        Public Sub Country_Data_Open()
            Dim sSql As String
            ' Fill adds rows to countryTable, so clearing first keeps a reload from repeating the
            ' earlier rows.
            Country_Data_Clear()
            sSql = "SELECT * FROM " & Db_Table_Country
            SelectCommand.Connection = Support.Database.Connection
            SelectCommand.CommandText = sSql
            SelectAdapter.SelectCommand = SelectCommand
            SelectAdapter.SelectCommand.ExecuteNonQuery()
            ' countryTable ends up holding every column of every country row, ready for the
            ' navigation and fill routines.
            SelectAdapter.Fill(countryTable)
        End Sub
        Public Sub Country_Data_Clear()
            countryTable.Clear()
        End Sub

        '#########################################################
        '###     INTERFACE COUNTRY
        '#########################################################
        '###     CmbCountry Clear
        '#########################################################
        Public Sub Country_Interface_CmbCountry_Clear()
            CategoryComboBox.Items.Clear()
        End Sub

        '#########################################################
        '###     CmbCountry Add Fill
        '#########################################################
        Public Sub Country_Interface_CmbCountry_Add(ByVal sValue As String)
            ' Items are appended in call order. Nothing here checks for a duplicate entry.
            CategoryComboBox.Items.Add(sValue)
        End Sub
        Public Sub Country_Interface_CmbCountry_Fill(ByVal sValue As String)
            ' Sets only the edit text, so a value that is not in the list, such as the Select
            ' placeholder, can still be shown.
            CategoryComboBox.Text = sValue
        End Sub

        '#########################################################
        '###     CmbCountry Get
        '#########################################################
        Public Function Country_Interface_CmbCountry_Get() As String
            ' Trimming means "  Peru " is stored, looked up and compared as "Peru".
            Country_Interface_CmbCountry_Get = Trim(CategoryComboBox.Text)
        End Function

        '#########################################################
        '###             EVENT COUNTRY EDIT
        '#########################################################
        Private Sub DispatchCountryEditAction(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
            ' Each branch compares the untrimmed combo text with one constant. Text matching none
            ' of them does nothing and shows no message.
            If Country_Edit_Interface_CmbCountryEdit_Get() = Db_Cst_TextSelect Then
                MsgBox("Please select an action.")
            ElseIf Country_Edit_Interface_CmbCountryEdit_Get() = Db_Cst_TextAdd Then
                Country_Edit_Event_Add()
            ElseIf Country_Edit_Interface_CmbCountryEdit_Get() = Db_Cst_TextUpdate Then
                Country_Edit_Event_Update()
            ElseIf Country_Edit_Interface_CmbCountryEdit_Get() = Db_Cst_TextDelete Then
                Country_Edit_Event_Delete()
            ElseIf Country_Edit_Interface_CmbCountryEdit_Get() = Db_Cst_TextClear Then
                Country_Edit_Event_Clear()
            End If
        End Sub

        '#############################################################################
        '###         EVENT COUNTRY EDIT ADD
        '#############################################################################
        Public Sub Country_Edit_Event_Add()
            ' AndAlso means the mode validity check runs only when sPlanType is "1". For any other
            ' plan type, only the duplicate-name test can block the add.
            If (modCommon.sPlanType = "1" AndAlso Not Mode_Helper_IsCountryValid()) OrElse Country_Helper_IsCountryAvailable(Country_Interface_CmbCountry_Get()) Then
                MsgBox("The country is not valid or already exists.")
                Exit Sub
            End If
            ' The dependent category, keyword and URL views are cleared before the insert, so
            ' nothing from the previously selected country stays on screen.
            Category_Process_Clear()
            KeywordType_Edit_Process_Clear()
            Keyword_Edit_Process_Clear()
            UrlType_Process_Clear()
            Url_Process_Clear()

            ' The steps after the insert depend on its order. FillOpt refreshes the choices, Open
            ' reloads countryTable, and the id is then looked up from the reloaded data before
            ' GoToCountry and Fill.
            Country_Edit_Process_Add()
            Country_Process_FillOpt()
            Country_Data_Open()
            ' CountryId must be set after the insert and reload, because Update, Delete and
            ' MoveCategory address the row through it.
            _state.CountryId = Country_Helper_GetCountryId(Country_Interface_CmbCountry_Get())
            Country_Process_GoToCountry(Country_Interface_CmbCountry_Get())
            Country_Process_Fill()
            Url_Process_FillNote()
        End Sub
        '#############################################################################
        '###         EVENT COUNTRY EDIT UPDATE
        '#############################################################################
        Public Sub Country_Edit_Event_Update()
            ' This checks only that the new name is not taken; the row that gets renamed is
            ' _state.CountryId, not the row with the typed name.
            If Country_Helper_IsCountryAvailable() Then
                MsgBox("The country already exists.")
                Exit Sub
            End If

            ' The combo text still holds the new name, so the GoToCountry at the end of this
            ' routine finds the renamed row after the refreshes.
            Country_Edit_Process_Update()
            Country_Process_FillOpt()
            Country_Process_Fill()
            Url_Process_FillNote()
            Country_Process_GoToCountry(Country_Interface_CmbCountry_Get())
        End Sub

        '#############################################################################
        '###         EVENT COUNTRY EDIT DELETE
        '#############################################################################
        Public Sub Country_Edit_Event_Delete()
            ' Existence is checked by the typed name, but the delete removes the row whose id is
            ' _state.CountryId.
            If Country_Helper_IsCountryAvailable() Then
            Else
                MsgBox("The country does not exist.")
                Exit Sub
            End If
            ' Choosing No leaves the database untouched. Only Yes reaches the delete.
            If MsgBox("Delete the selected country?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
            ' After the delete, the option list, country details and URL note are refreshed, so
            ' the removed country disappears from the form.
            Country_Edit_Process_Delete()
            Country_Process_FillOpt()
            Country_Process_Fill()
            Url_Process_FillNote()
        End Sub

        '#############################################################################
        '###         EVENT COUNTRY EDIT CLEAR
        '#############################################################################
        Public Sub Country_Edit_Event_Clear()
            ' Only the combo text is reset to the Select placeholder. No database call is made and
            ' _state.CountryId keeps its value.
            Country_Interface_CmbCountry_Fill(Db_Cst_TextSelect)
        End Sub

        '#############################################################################
        '###         EVENT COUNTRY EDIT MOVE CATEGORY
        '#############################################################################
        Public Sub Country_Edit_Event_MoveCategory()
            ' Country_Process_Fill and Category_Process_FillOpt run after the update so the
            ' category choices are rebuilt from the changed rows.
            Country_Edit_Process_MoveCategory()
            Country_Process_Fill()
            Category_Process_FillOpt()
        End Sub

        '###############################################################
        '###             PROCESS COUNTRY EDIT
        '###############################################################
        '###         Initialize
        '###############################################################
        Public Sub Country_Edit_Process_Initialize()
            ' The order of these calls sets the order in the dropdown, with the Select placeholder
            ' first. The dispatcher compares against the same constants, so a new action needs an
            ' entry both here and there.
            Country_Edit_Interface_CmbCountryEdit_Add(Db_Cst_TextSelect)
            Country_Edit_Interface_CmbCountryEdit_Add(Db_Cst_TextAdd)
            Country_Edit_Interface_CmbCountryEdit_Add(Db_Cst_TextUpdate)
            Country_Edit_Interface_CmbCountryEdit_Add(Db_Cst_TextDelete)
            Country_Edit_Interface_CmbCountryEdit_Add(Db_Cst_TextClear)
        End Sub
        '###############################################################
        '###         ADD
        '###############################################################
        Public Sub Country_Edit_Process_Add()
            Dim sSql As String
            ' The constant is followed directly by the escaped name and "')", so it must end
            ' exactly where the name value starts.
            sSql = Db_Cst_TextInsertCountry & Replace(Country_Interface_CmbCountry_Get(), "'", "''") & "')"
            ' For example, the text Peru gives the constant followed by Peru and then "')". Any
            ' quote in the name is doubled first.
            Db_Data_Execute(Db_Table_Country, sSql)
        End Sub
        '###############################################################
        '###         UPDATE
        '###############################################################
        Public Sub Country_Edit_Process_Update()
            Dim sSql As String
            ' The constant must end with an opening quote. With the text Peru and a CountryId of
            ' 12, it becomes the constant, then Peru' WHERE, then the id field and = 12.
            sSql = Db_Cst_TextUpdateCountry & Replace(Country_Interface_CmbCountry_Get(), "'", "''") & "' WHERE " & Db_Field_Country_Id & " = " & _state.CountryId
            Db_Data_Execute(Db_Table_Country, sSql)
        End Sub

        '###############################################################
        '###         DELETE
        '###############################################################
        Public Sub Country_Edit_Process_Delete()
            ' The id is appended bare after the constant, so the constant must end just before the
            ' id value, for example with "= ".
            commandText = Db_Cst_TextDeleteCountry & _state.CountryId
            Db_Data_Execute(Db_Table_Country, commandText)
        End Sub
        '###############################################################
        '###         MOVE CATEGORY
        '###############################################################
        Public Sub Country_Edit_Process_MoveCategory()
            Dim iOldCountryId As Long
            Dim sSql As String
            ' The id looked up from the name in the combo box becomes the new value; categories
            ' whose country id equals _state.CountryId are the ones reassigned.
            iOldCountryId = Country_Helper_GetCountryId(Country_Interface_CmbCountry_Get())
            ' The looked-up id is appended straight after the update constant as the new value. If
            ' the name is not found, -1 is what gets written.
            sSql = Db_Cst_TextUpdateCategoryCountry & iOldCountryId & " WHERE " & Db_Field_Category_Country_Id & " = " & _state.CountryId
            Db_Data_Execute(Db_Table_Country, sSql)
        End Sub

        '#########################################################
        '###     CmbCountryEdit Operation
        '#########################################################
        Public Sub Country_Edit_Interface_CmbCountryEdit_Add(ByVal sValue As String)
            FilterComboBox2.Items.Add(sValue)
        End Sub
        Public Sub Country_Edit_Interface_CmbCountryEdit_Fill(ByVal sValue As String)
            FilterComboBox2.Text = sValue
        End Sub
        Public Function Country_Edit_Interface_CmbCountryEdit_Get() As String
            ' Unlike the country getter, this text is not trimmed, so it must equal a constant
            ' exactly to match a branch in the dispatcher.
            Country_Edit_Interface_CmbCountryEdit_Get = FilterComboBox2.Text
        End Function
        Public Sub Country_Edit_Interface_CmbCountryEdit_Clear()
            FilterComboBox2.Items.Clear()
        End Sub

        '############################################################
        '###         CATEGORY SELECT INDEX CHANGE
        '############################################################
        Private Sub OnCategoryChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SourceComboBox.SelectedIndexChanged
            ' Navigation to the chosen category happens first, then the URL type view is cleared,
            ' and the category details are filled last.
            Category_Process_GoToCategory(Category_Interface_CmbNameCategory_Get())
            UrlType_Process_Clear()
            Category_Process_Fill()
        End Sub

        '###############################################################
        '###         PROCESS CATEGORY
        '###############################################################
        '###         Initialize
        '###############################################################
        Public Sub Category_Process_Initialize()
            ' Builds the category option list, then sets up the keyword grid, the settings path
            ' and the category edit actions, in that order.
            Category_Process_FillOpt()
            Keyword_Interface_dgKeyword_Initialize()
            Setting_Path_Process_Initialize()
            Category_Edit_Process_Initialize()
        End Sub
    End Class
End Namespace
