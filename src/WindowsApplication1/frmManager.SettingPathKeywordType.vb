' Manager-form code that deletes a category with its related rows, moves the current record to
' another country, steps through categories, loads and saves a stored data path, and fills the
' keyword-type combos. Most methods build SQL, run it through Db_Data_Execute and then read
' Support.Database.ResultTable, so rows must be read before the next statement runs. currentId
' names the record acted on, and commandText is shared by the path and keyword-type queries.
' Handlers run a process step and then a Fill method so the controls show the result.
Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to the form's caption text by Setting_Path_Process_Initialize.
    ''' </summary>
    Private InsertKey As String

    ''' <summary>
    ''' Runs a chain of statements keyed on currentId, gathering ids from each result into arrays
    ''' that feed later statements, so the order of the steps must not change.
    ''' </summary>
    Public Sub Category_Edit_Process_Delete()
        ' These arrays start as Nothing and stay Nothing when their loop reads no rows, which is
        ' what the IsNothing guards below test.
        Dim alCategoryGrandChild() As String
        Dim alCategoryParent() As String
        Dim alCategoryExtra() As String
        Dim alCategoryChild() As String
        Dim sCategoryList As String
        Dim sCategoryParents As String
        Dim sSQL As String
        Dim sCategoryChildren As String
        Dim lngRowIndex As Integer

        'delete category by its id...
        sSQL = "" & currentId
        Db_Data_Execute("", sSQL)

        'determine top level...
        For lngRowIndex = 0 To Support.Database.ResultTable.Rows.Count - 1
            modCommon.Array_Add(alCategoryParent, _
                CStr(Support.Database.ResultTable.Rows.Item(lngRowIndex).Item("")))
        Next
        If Not IsNothing(alCategoryParent) Then
            sCategoryParents = String.Join(",", alCategoryParent)
        End If
        If Not IsNothing(alCategoryParent) Then
            ' The ids become a comma list for IN, e.g. rows 3 and 7 give IN(3,7); with no ids the
            ' guard skips this delete.
            sSQL = "DELETE FROM TBLKEYWORD_CATEGORY WHERE KEYWORD_CATEGORY_LEVEL_1_ID IN(" & sCategoryParents & ")"
            Db_Data_Execute("", sSQL)
        End If

        ' Reads ResultTable again after the delete above, so it sees whatever that statement left
        ' there.
        For lngRowIndex = 0 To Support.Database.ResultTable.Rows.Count - 1
            modCommon.Array_Add(alCategoryGrandChild, _
                CStr(Support.Database.ResultTable.Rows.Item(lngRowIndex).Item("")))
        Next
        sSQL = "" & currentId
        Db_Data_Execute("", sSQL)

        For lngRowIndex = 0 To Support.Database.ResultTable.Rows.Count - 1
            modCommon.Array_Add(alCategoryChild, _
                CStr(Support.Database.ResultTable.Rows.Item(lngRowIndex).Item("")))
        Next
        If Not IsNothing(alCategoryChild) Then
            sCategoryChildren = String.Join(",", alCategoryChild)
        End If
        If Not IsNothing(alCategoryChild) Then
            'DELETE children categories...
            sSQL = "DELETE FROM TBLKEYWORD_CATEGORY WHERE KEYWORD_CATEGORY_LEVEL_2_ID IN(" & sCategoryChildren & ")"
            Db_Data_Execute("", sSQL)
        End If

        For lngRowIndex = 0 To Support.Database.ResultTable.Rows.Count - 1
            modCommon.Array_Add(alCategoryExtra, _
                CStr(Support.Database.ResultTable.Rows.Item(lngRowIndex).Item("")))
        Next

        ' Each follow-up statement runs only when its array gathered at least one id.
        If Not IsNothing(alCategoryGrandChild) Then
            sCategoryList = String.Join("", alCategoryGrandChild)
            sSQL = "" & sCategoryList & ")"
            Db_Data_Execute("", sSQL)
        End If
        If Not IsNothing(alCategoryParent) Then
            sCategoryList = String.Join("", alCategoryParent)
            sSQL = "" & sCategoryList & ""
            Db_Data_Execute("", sSQL)
        End If
        If Not IsNothing(alCategoryExtra) Then
            sCategoryList = String.Join("", alCategoryExtra)
            sSQL = "" & sCategoryList & ""
            Db_Data_Execute("", sSQL)
        End If
        If Not IsNothing(alCategoryChild) Then
            sCategoryList = String.Join("", alCategoryChild)
            sSQL = "" & sCategoryList & ""
            Db_Data_Execute("", sSQL)
        End If

        sSQL = "" & CStr(currentId)
        Db_Data_Execute("", sSQL)
    End Sub
    Public Sub Category_Edit_Interface_CmbCategoryEdit_Add(ByVal sValue As String)
        SortComboBox.Items.Add(sValue)
    End Sub
    Public Sub Category_Edit_Interface_CmbCategoryEdit_Fill(ByVal sValue As String)
        SortComboBox.Text = sValue
    End Sub

    Public Function Category_Edit_Interface_CmbCategoryEdit_Get() As String
        Return SortComboBox.Text
    End Function


    Public Sub Category_Edit_Interface_CmbCategoryEdit_Clear()
        SortComboBox.Items.Clear()
    End Sub

    Public Sub Country_Edit_Process_MoveCountry()
        Dim lngCountryId As Long
        Dim sSQL As String
        ' The country id is looked up from the combo's current text.
        lngCountryId = Country_Helper_GetCountryId(Country_Interface_CmbCountry_Get())
        sSQL = "" & lngCountryId & "" & currentId
        Db_Data_Execute("", sSQL)
    End Sub

    ''' <summary>
    ''' Moves first, then refills, so the controls show the newly current category.
    ''' </summary>
    Private Sub OnCategoryNextClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Category_Data_MoveNext()
        Category_Process_Fill()
    End Sub
    Private Sub OnCategoryPreviousClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        Category_Data_MovePrevious()
        Category_Process_Fill()
    End Sub

    ''' <summary>
    ''' Reloads after saving so the text box shows the value read back from the database.
    ''' </summary>
    Private Sub OnSettingPathSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton2.Click
        Setting_Path_Process_Save()
        Setting_Path_Process_Fill()
    End Sub

    Private Sub OnSettingPathBrowseClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        ' The chosen file name only goes into the text box; nothing is stored until Save is
        ' clicked.
        If FileDialog.ShowDialog() = DialogResult.OK Then
            Setting_Path_Interface_txtPath_Fill(FileDialog.FileName.ToString)
        End If
    End Sub
    Public Sub Setting_Path_Process_Initialize()
        InsertKey = Me.Text
        Setting_Path_Process_Fill()
    End Sub
    Public Sub Setting_Path_Process_Fill()

        'fill current data-path
        Setting_Path_Interface_txtPath_Fill("YOUR DIR HERE" & "\Data")

        ' This replaces the text set just above with the stored path, which is Nothing when none
        ' is found.
        Setting_Path_Interface_txtPath_Fill(Setting_Path_Process_Get)

    End Sub
    ''' <summary>
    ''' Returns Nothing when the query gives no rows or when the first row's PATH is null.
    ''' </summary>
    Public Function Setting_Path_Process_Get() As String
        Dim sValue As String
        Dim bExist As Boolean
        Dim bHasValue As Boolean
        commandText = "YOUR DIR HERE"
        Db_Data_Execute("", commandText)
        ' Checking the row count before reading Item(0) keeps an empty result from raising an
        ' index error.
        bExist = Support.Database.ResultTable.Rows.Count > 0
        If bExist = True Then
            ' IsDBNull is tested first because CStr on a database null throws.
            bHasValue = Not IsDBNull(Support.Database.ResultTable.Rows.Item(0).Item("PATH"))
            If bHasValue = True Then
                sValue = CStr(Support.Database.ResultTable.Rows.Item(0).Item("PATH"))
            End If
        End If
        Return sValue
    End Function
    Public Sub Setting_Path_Process_Save()
        Dim sSQL As String
        ' Single quotes are doubled for SQL, e.g. C:\My'Data becomes C:\My''Data.
        sSQL = "YOUR SQL STRING goes here" & Replace(Setting_Path_Interface_txtPath_Get, "'", "''") & ""
        Db_Data_Execute("", sSQL)
    End Sub
    Public Sub Setting_Path_Interface_txtPath_Fill(ByVal sValue As String)
        GetSearchTextBox2().Text = sValue
    End Sub
    Public Function Setting_Path_Interface_txtPath_Get() As String
        'return data from control...
        Return GetSearchTextBox2().Text.ToString
    End Function
    Private Sub OnKeywordTypeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TargetComboBox.SelectedIndexChanged
        ' KeywordTypeId holds the id of the selected keyword type, and the keyword and URL lists are
        ' filled for that type.
        Me._state.KeywordTypeId = KeywordType_Helper_GetKeywordTypeIdFromKeywordType(KeywordType_Interface_cmbKeywordType_Get)
        FillKeywordAndUrl()
    End Sub
    Public Sub KeywordType_Process_Initialize()
        'clear type object...
        Me._state.KeywordTypeId = -1
        ' -1 is set before the combo is refilled.
        FillKeywordTypeCombo()

        ' Adds five fixed entries in this order.
        KeywordType_Edit_Interface_CmbCommandKeywordType_Add("Interface_CmbCommand")
        KeywordType_Edit_Interface_CmbCommandKeywordType_Add("SUB FOLDER")
        KeywordType_Edit_Interface_CmbCommandKeywordType_Add("")
        KeywordType_Edit_Interface_CmbCommandKeywordType_Add("")
        KeywordType_Edit_Interface_CmbCommandKeywordType_Add("")
    End Sub
    Private Sub FillKeywordAndUrl()
        Keyword_Process_Fill()
        Url_Process_Fill()
    End Sub
    Private Sub FillKeywordTypeCombo()
        Dim lngRowIndex As Integer
        'Assume...
        KeywordType_Interface_cmbKeywordType_Clear()

        ' Runs through the shared commandText with currentId joined into the text.
        commandText = "SELECT * FROM TBLKEYWORD_TYPE WHERE KEYWORD_ID = " & currentId & ""
        Db_Data_Execute("", commandText)

        For lngRowIndex = 0 To Support.Database.ResultTable.Rows.Count - 1
            ' Adds each row's KEYWORD_TYPE in the order the query returns them; a null value would
            ' make CStr throw.
            KeywordType_Interface_cmbKeywordType_Add(CStr(Support.Database.ResultTable.Rows.Item(lngRowIndex).Item("KEYWORD_TYPE")))
        Next
    End Sub
End Class
End Namespace
