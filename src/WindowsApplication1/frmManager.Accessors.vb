Imports Mono.Data.Sqlite

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

#Region "Controls"
    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in frmManager attach to these controls, and
    ''' assigning a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Browser As WebBrowser
    Friend WithEvents DetailLabel2 As Label
    Friend WithEvents EnabledCheck As CheckBox
    Friend WithEvents EntryGrid As DataGridView
    Friend WithEvents FilterCombo2 As ComboBox
    Friend WithEvents FooterLabel2 As Label
    Friend WithEvents FooterLabel3 As Label
    Friend WithEvents GroupCombo As ComboBox
    Friend WithEvents KeyTextBox As TextBox
    Friend WithEvents LogLabel As Label
    Friend WithEvents ModeCombo As ComboBox
    Friend WithEvents NameTextBox As TextBox
    Friend WithEvents NameTextBox2 As TextBox
    Friend WithEvents NoteLabel2 As Label
    Friend WithEvents RunButton As Button
    Friend WithEvents SettingOption1Combo As ComboBox
    Friend WithEvents SearchTextBox2 As TextBox
    Friend WithEvents SortCombo2 As ComboBox
    Friend WithEvents SourceCombo As ComboBox
    Friend WithEvents StatusLabelValue As Label
    Friend WithEvents SubtitleLabel As Label
    Friend WithEvents TargetCombo As ComboBox
    Friend WithEvents TitleLabel2 As Label
    Friend WithEvents TotalLabel2 As Label
    Friend WithEvents ValueLabel As Label
    Friend WithEvents ValueTextBox As TextBox
    Friend WithEvents gboLink_LazyTagger As GroupBox
#End Region

#Region "Data"
    ''' <summary>
    ''' ReportAdapter and ReportCommand are created with the form and kept for its lifetime,
    ''' separate from the adapters held in FormState.
    ''' </summary>
    Private ReportAdapter As New SqliteDataAdapter
    Private ReportCommand As New SqliteCommand
    Private varSelectedValueCombo As String
#End Region

#Region "Constants"
    ''' <summary>
    ''' These are the table and column names for the country list; Db_Field_Category_Country_Id
    ''' names the CATEGORY column that ties a category to a country, the same column as
    ''' CONST_CAT_FLD_SOFTWARE.
    ''' </summary>
    Private Const Db_Table_Country As String = "tblListCountry"
    Private Const Db_Field_Country_Id As String = "IdCountry"
    Private Const Db_Field_Country_Name As String = "NameCountry"
    Private Const Db_Field_Category_Country_Id As String = "TypeList"
    Private Const Db_Cst_TextSelect As String = "Please select..."
    Private Const Db_Cst_TextAdd As String = "Add"
    Private Const Db_Cst_TextUpdate As String = "Update"
    Private Const Db_Cst_TextDelete As String = "Delete"
    Private Const Db_Cst_TextClear As String = "Clear"
    ''' <summary>
    ''' These statement fragments are incomplete: the insert and the country update end inside an
    ''' open single-quoted literal, so the caller appends the value and closes the quote, while the
    ''' delete and the category update end where an id or value follows.
    ''' </summary>
    Private Const Db_Cst_TextInsertCountry As String = "INSERT INTO tblListCountry (NameCountry) VALUES ('"
    Private Const Db_Cst_TextUpdateCountry As String = "UPDATE tblListCountry SET NameCountry = '"
    Private Const Db_Cst_TextDeleteCountry As String = "DELETE FROM tblListCountry WHERE IdCountry = "
    Private Const Db_Cst_TextUpdateCategoryCountry As String = "UPDATE CATEGORY SET TypeList = "

    ''' <summary>
    ''' The report and select prefixes end with a space so that a value can follow directly.
    ''' </summary>
    Private Const CONTROL_OPERATION_REPORT_OR As String = "Report: "
    Private Const CONTROL_OPERATION_SELECT_OR As String = "Select: "
    Private Const CONTROL_OPERATION_REPORT_NOTE As String = "Note"
    Private Const CONTROL_OPERATION_SUMMARY As String = "Summary"
    Private Const CONTROL_OPERATION_SELECT_AND As String = "And"

    ''' <summary>
    ''' Bookmark_Process_ViewModeUpdateCheckedChanged stores 1 when ViewMode equals strMINI and 0
    ''' for any other value.
    ''' </summary>
    Private Const strFULL As String = "Full"
    Private Const strMINI As String = "Mini"
    Private Const strLINKS As String = "Links"
    Private Const strIMAGES As String = "Images"
    Private Const strASTERISK As String = "*"
    Private Const strSINGLEQUOTE As String = "'"
    Private Const strNEWLINE As String = vbCrLf
    Private Const strOUTPUTINPUTNULL As String = "Nothing to output."

    Private Const cAdd As String = "Add"
    Private Const cUpdate As String = "Update"
    Private Const cDelete As String = "Delete"
    Private Const cDisable As String = "Disable"
    Private Const cSpace As String = " "
    Private Const cSemi As String = ";"
    ''' <summary>
    ''' cDoubleQuote and cSetProperty open values in double quotes, unlike the single-quoted
    ''' fragments above.
    ''' </summary>
    Private Const cDoubleQuote As String = """"
    Private Const cInsert As String = "Insert Into"
    ''' <summary>
    ''' cSet_Span, cData_Seperator and cSetProperty carry their own spaces, so they join to
    ''' neighbouring text without an added cSpace.
    ''' </summary>
    Private Const cSet_Span As String = "UrlExcludeList Set "
    Private Const cSetProperty As String = " = """
    Private Const cSQLFlag_Enabled As String = "Enabled"
    Private Const cSQLFlag_Excludes As String = "UrlExcludeList"
    Private Const cData_Seperator As String = " (Url) Select "
    ''' <summary>
    ''' cVacant reads every row of UrlExcludeList, and cExclude matches the Url column named in
    ''' cData_Seperator.
    ''' </summary>
    Private Const cVacant As String = "Select * From UrlExcludeList"
    Private Const cExecuteQuery As String = "ExecuteQuery"
    Private Const cExclude As String = "Url"
    Private Const cWord_Field As String = "Word"
#End Region

#Region "Accessors"
    ''' <summary>
    ''' Each accessor returns its field as it currently is, with no check, so it gives Nothing if
    ''' read before that control is assigned; Login_Interface_chkLoginAutomatically_Fill and _Get
    ''' reach ActiveCheckBox through this one.
    ''' </summary>
    Friend Function GetActiveCheckBox() As CheckBox
        Return ActiveCheckBox
    End Function
    Friend Function GetBrowser() As WebBrowser
        Return Browser
    End Function
    ''' <summary>
    ''' DetailLabel, DetailLabel2 and DetailLabel3 are three separate labels, and only DetailLabel2
    ''' is declared in the Controls region above.
    ''' </summary>
    Friend Function GetDetailLabel() As Label
        Return DetailLabel
    End Function
    Friend Function GetDetailLabel2() As Label
        Return DetailLabel2
    End Function
    Friend Function GetDetailLabel3() As Label
        Return DetailLabel3
    End Function
    Friend Function GetEditButton() As Button
        Return EditButton
    End Function
    ''' <summary>
    ''' This returns EnabledCheck, a different control from the one GetEnabledCheckBox returns.
    ''' </summary>
    Friend Function GetEnabledCheck() As CheckBox
        Return EnabledCheck
    End Function
    ''' <summary>
    ''' This returns enabledCheckBox, which the bookmark switch reads and writes through
    ''' Bookmark_Interface_chkOn_Fill and _Get; it is not the control that GetEnabledCheck returns.
    ''' </summary>
    Friend Function GetEnabledCheckBox() As CheckBox
        Return enabledCheckBox
    End Function
    Friend Function GetEntryGrid() As DataGridView
        Return EntryGrid
    End Function
    Friend Function GetErrorLabel() As Label
        Return ErrorLabel
    End Function
    ''' <summary>
    ''' GetFilterCombo, GetFilterCombo2 and GetFilterComboBox each return a separate combo box, so
    ''' choose by the field returned, not by the similar name.
    ''' </summary>
    Friend Function GetFilterCombo() As ComboBox
        Return FilterCombo
    End Function
    Friend Function GetFilterCombo2() As ComboBox
        Return FilterCombo2
    End Function
    Friend Function GetFilterComboBox() As ComboBox
        Return FilterComboBox
    End Function
    Friend Function GetFooterLabel2() As Label
        Return FooterLabel2
    End Function
    Friend Function GetFooterLabel3() As Label
        Return FooterLabel3
    End Function
    ''' <summary>
    ''' GetGridView, GetEntryGrid and GetResultsGrid return three distinct grids.
    ''' </summary>
    Friend Function GetGridView() As DataGridView
        Return GridView
    End Function
    Friend Function GetGroupCombo() As ComboBox
        Return GroupCombo
    End Function
    Friend Function GetGroupComboBox() As ComboBox
        Return GroupComboBox
    End Function
    Friend Function GetHeaderLabel() As Label
        Return HeaderLabel
    End Function
    Friend Function GetHeaderLabel2() As Label
        Return HeaderLabel2
    End Function
    Friend Function GetInfoLabel() As Label
        Return InfoLabel
    End Function
    Friend Function GetKeyTextBox() As TextBox
        Return KeyTextBox
    End Function
    Friend Function GetListCombo() As ComboBox
        Return ListCombo
    End Function
    Friend Function GetLogLabel() As Label
        Return LogLabel
    End Function
    Friend Function GetMainTabs() As TabControl
        Return MainTabs
    End Function
    Friend Function GetModeCombo() As ComboBox
        Return ModeCombo
    End Function
    Friend Function GetNameTextBox() As TextBox
        Return NameTextBox
    End Function
    Friend Function GetNameTextBox2() As TextBox
        Return NameTextBox2
    End Function
    Friend Function GetNoteLabel2() As Label
        Return NoteLabel2
    End Function
    Friend Function GetResultsGrid() As DataGridView
        Return ResultsGrid
    End Function
    Friend Function GetRunButton() As Button
        Return RunButton
    End Function
    Friend Function GetSettingOption1Combo() As ComboBox
        Return SettingOption1Combo
    End Function
    ''' <summary>
    ''' SearchTextBox and SearchTextBox2 are separate text boxes.
    ''' </summary>
    Friend Function GetSearchTextBox() As TextBox
        Return SearchTextBox
    End Function
    Friend Function GetSearchTextBox2() As TextBox
        Return SearchTextBox2
    End Function
    ''' <summary>
    ''' GetSortCombo, GetSortCombo2 and GetSortComboBox likewise return three different combo boxes.
    ''' </summary>
    Friend Function GetSortCombo() As ComboBox
        Return SortCombo
    End Function
    Friend Function GetSortCombo2() As ComboBox
        Return SortCombo2
    End Function
    Friend Function GetSortComboBox() As ComboBox
        Return SortComboBox
    End Function
    Friend Function GetSourceCombo() As ComboBox
        Return SourceCombo
    End Function
    ''' <summary>
    ''' GetStatusLabel returns StatusLabel, while GetStatusLabelValue returns StatusLabelValue; the
    ''' two are distinct labels.
    ''' </summary>
    Friend Function GetStatusLabel() As Label
        Return StatusLabel
    End Function
    Friend Function GetStatusLabelValue() As Label
        Return StatusLabelValue
    End Function
    Friend Function GetSubtitleLabel() As Label
        Return SubtitleLabel
    End Function
    Friend Function GetTargetCombo() As ComboBox
        Return TargetCombo
    End Function
    Friend Function GetTitleLabel2() As Label
        Return TitleLabel2
    End Function
    ''' <summary>
    ''' TotalLabel holds the bookmark caption that Bookmark_Interface_lblCurrentCategory_Fill writes
    ''' and Bookmark_Interface_lblCurrentCategory_Get reads back.
    ''' </summary>
    Friend Function GetTotalLabel() As Label
        Return TotalLabel
    End Function
    Friend Function GetTotalLabel2() As Label
        Return TotalLabel2
    End Function
    Friend Function GetValueLabel() As Label
        Return ValueLabel
    End Function
    Friend Function GetValueTextBox() As TextBox
        Return ValueTextBox
    End Function
#End Region

End Class
End Namespace
