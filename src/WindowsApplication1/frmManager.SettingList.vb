' Drives the exclude-list settings on the manager form. Thin wrappers set, read, fill and clear
' its labels, combo boxes and checkbox, and the exclude routines build SQL text from constants and
' control values and run it through Db_Data_Execute. SettingList__Exclude_Process_SetUp binds the
' entry grid to ExcludeTable and calls SettingList__Exclude_Process_Fill. Fill queries, copies the
' enabled flag from the first row of Support.Database.ResultTable into IsExcludeListEnabled and
' the checkbox, then reopens the data and refreshes the grid and record count.
' SettingList__Exclude_Process_Expand runs add, update or delete based on the operation combo,
' then calls Fill again so the screen shows the change.
Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits Form

    ''' <summary>
    ''' Fill sets this to False before each query, so it is True only when the latest result had a
    ''' non-null enabled flag that converted to True.
    ''' </summary>
    Private IsExcludeListEnabled As Boolean
    ''' <summary>
    ''' SetUp binds this as the entry grid's data source, so it needs a column named cExclude for
    ''' SetUp's column settings to apply.
    ''' </summary>
    Private ExcludeTable As DataTable

#Region "Control"

    ''' <summary>
    ''' Hides the optional labels, combos and checkbox so a setup routine such as
    ''' SettingList__Exclude_Process_SetUp can show only the ones it uses.
    ''' </summary>
    Public Sub SettingList_Process_Reset()
        ' Reset Control
        GetFooterLabel2().Visible = False
        GetSubtitleLabel().Visible = False

        GetDetailLabel().Visible = False
        GetHeaderLabel2().Visible = False

        GetSettingOption1Combo().Visible = False
        GetGroupComboBox().Visible = False

        GetFilterComboBox().Visible = False

        GetSortComboBox().Visible = False

        BookmarkCheckBox.Visible = False
    End Sub

    Public Sub SettingList_Interface_cmbSettingList_Add(ByVal sValue As String)
        GetSortCombo2().Items.Add(sValue)
    End Sub

    Public Sub SettingList_Interface_cmbSettingList_Fill(ByVal sValue As String)
        GetSortCombo2().Text = sValue
    End Sub

    Public Sub SettingList_Interface_chkOnSettingList_Fill(ByVal bValue As Boolean)
        BookmarkCheckBox.Checked = bValue
    End Sub

    Public Function SettingList_Interface_chkOnSettingList_Get() As Boolean
        ' CBool of the CheckState value: Unchecked (0) gives False, while Checked (1) and
        ' Indeterminate (2) both give True.
        SettingList_Interface_chkOnSettingList_Get = CBool(BookmarkCheckBox.CheckState)
    End Function

    Public Function SettingList_Interface_cmbSettingList_Get() As String
        SettingList_Interface_cmbSettingList_Get = Trim(GetSortCombo2().Text)
    End Function

    Public Sub SettingList_Interface_cmbSettingList_Clear()
        GetSortCombo2().Items.Clear()
    End Sub

    Public Sub SettingList_Interface_cmbSettingOption_Add(ByVal sValue As String)
        GetGroupCombo().Items.Add(sValue)
    End Sub

    Public Sub SettingList_Interface_cmbSettingOption_Fill(ByVal sValue As String)
        GetGroupCombo().Text = sValue
    End Sub

    ''' <summary>
    ''' Expand compares this text against the operation constants, and trimming means spaces around
    ''' the typed text do not block a match.
    ''' </summary>
    Public Function SettingList_Interface_cmbSettingOption_Get() As String
        SettingList_Interface_cmbSettingOption_Get = Trim(GetGroupCombo().Text)
    End Function

    Public Sub SettingList_Interface_cmbSettingOption_Clear()
        GetGroupCombo().Items.Clear()
    End Sub

    Public Sub SettingOption_Interface_lblSettingOption1_Fill(ByVal sValue As String)
        GetFooterLabel2().Text = sValue
    End Sub

    ''' <summary>
    ''' The numbered Path wrappers each act on a different combo: 1 on GetSettingOption1Combo, 2 on
    ''' GetGroupComboBox, 3 on GetFilterComboBox, 4 on GetSortComboBox and 5 on CategoryComboBox2.
    ''' The Option1 text is the value that SettingOption__Exclude_Process_Add inserts.
    ''' </summary>
    Public Sub SettingOption_Path_Interface_cmbSettingOption1_Add(ByVal sValue As String)
        GetSettingOption1Combo().Items.Add(sValue)
    End Sub

    Public Sub SettingOption_Path_Interface_cmbSettingOption1_Fill(ByVal sValue As String)
        GetSettingOption1Combo().Text = sValue
    End Sub

    Public Function SettingOption_Path_Interface_cmbSettingOption1_Get() As String
        SettingOption_Path_Interface_cmbSettingOption1_Get = Trim(GetSettingOption1Combo().Text)
    End Function

    Public Sub SettingOption_Path_Interface_cmbSettingOption2_Add(ByVal sValue As String)
        GetGroupComboBox().Items.Add(sValue)
    End Sub

    Public Sub SettingOption_Interface_lblSettingOption2_Fill(ByVal sValue As String)
        GetSubtitleLabel().Text = sValue
    End Sub

    Public Sub SettingOption_Path_Interface_cmbSettingOption3_Add(ByVal sValue As String)
        GetFilterComboBox().Items.Add(sValue)
    End Sub

    Public Sub SettingOption_Path_Interface_cmbSettingOption2_Fill(ByVal sValue As String)
        GetGroupComboBox().Text = sValue
    End Sub

    Public Function SettingOption_Path_Interface_cmbSettingOption2_Get() As String
        SettingOption_Path_Interface_cmbSettingOption2_Get = Trim(GetGroupComboBox().Text)
    End Function

    Public Sub SettingOption_Interface_lblSettingOption3_Fill(ByVal sValue As String)
        GetDetailLabel().Text = sValue
    End Sub

    Public Sub SettingOption_Path_Interface_cmbSettingOption3_Fill(ByVal sValue As String)
        GetFilterComboBox().Text = sValue
    End Sub

    Public Function SettingOption_Path_Interface_cmbSettingOption3_Get() As String
        SettingOption_Path_Interface_cmbSettingOption3_Get = Trim(GetFilterComboBox().Text)
    End Function

    Public Sub SettingOption_Path_Interface_cmbSettingOption4_Add(ByVal sValue As String)
        GetSortComboBox().Items.Add(sValue)
    End Sub

    Public Sub SettingOption_Interface_lblSettingOption4_Fill(ByVal sValue As String)
        GetHeaderLabel2().Text = sValue
    End Sub

    Public Sub SettingOption_Path_Interface_cmbSettingOption4_Fill(ByVal sValue As String)
        GetSortComboBox().Text = sValue
    End Sub

    Public Function SettingOption_Path_Interface_cmbSettingOption4_Get() As String
        SettingOption_Path_Interface_cmbSettingOption4_Get = Trim(GetSortComboBox().Text)
    End Function

    Public Sub SettingOption_Path_Interface_cmbSettingOption5_Add(ByVal sValue As String)
        CategoryComboBox2.Items.Add(sValue)
    End Sub

    Public Sub SettingOption_Interface_lblSettingOption5_Fill(ByVal sValue As String)
        CurrentCategoryLabel.Text = sValue
    End Sub

    Public Sub SettingOption_Path_Interface_cmbSettingOption5_Fill(ByVal sValue As String)
        CategoryComboBox2.Text = sValue
    End Sub

    Public Function SettingOption_Path_Interface_cmbSettingOption5_Get() As String
        SettingOption_Path_Interface_cmbSettingOption5_Get = Trim(CategoryComboBox2.Text)
    End Function

#End Region

#Region "Exclude"

#Region "SettingOption__Exclude_Interface"

#Region "dgSettingTable"

    Public Sub SettingOption_Interface_dgSettingOption_Initialize()
        ' Binds the grid to _state.ReportDetailTable, while SetUp binds ExcludeTable, so the grid
        ' shows whichever was bound last.
        GetEntryGrid().DataSource = _state.ReportDetailTable
    End Sub

    Public Sub SettingOption_Interface_dgSettingOption_Fill()
        GetEntryGrid().Show()
    End Sub

    Public Sub SettingOption_RecordCount_lblRecordCountSettingOption_Fill()
        ' Shows one less than the grid's row count with the suffix appended directly, so 6 rows
        ' display as "5Textes Recorded".
        GetStatusLabel().Text = _
                    GetEntryGrid().Rows.Count - 1 & "Textes Recorded"
    End Sub

#End Region


#End Region


#Region "SettingList__Exclude_Property"


    Public Sub SettingOption__Exclude_Process_Initialize()


        ' Only rebuilds the array; it does not query or bind the grid.
        SettingOption__Exclude_Process_FillArray()

    End Sub


    Public Sub SettingList__Exclude_Process_Expand()

        ' When the validity helper returns False, nothing runs, not even the refresh.
        If SettingList__Exclude_Helper_IsValid() Then

            ' The combo text is read again for each test, and the tests are separate Ifs rather
            ' than ElseIf. VB identifiers are case-insensitive, so cUpdate here is the same
            ' constant as cUpDate in SettingList__Exclude_Process_UpdateOn.
            If SettingList_Interface_cmbSettingOption_Get() = cAdd Then
                SettingOption__Exclude_Process_Add()
            End If

            If SettingList_Interface_cmbSettingOption_Get() = cUpdate Then
                SettingOption__Exclude_Process_Update()
            End If

            If SettingList_Interface_cmbSettingOption_Get() = cDelete Then
                SettingOption__Exclude_Process_Delete()
            End If


            ' cDisable is handled by the same delete routine as cDelete.
            If SettingList_Interface_cmbSettingOption_Get() = cDisable Then
                SettingOption__Exclude_Process_Delete()
            End If

            ' Runs after any branch, or when the text matched none, and reloads the checkbox, grid
            ' and count.
            SettingList__Exclude_Process_Fill()

        End If


    End Sub

    Public Sub SettingList__Exclude_Process_SetUp()


        'set the table into the datagridview!
        GetEntryGrid().DataSource = ExcludeTable

        ' Fill runs after the grid is bound, and the cExclude column settings come after Fill, so
        ' they apply to the grid as Fill leaves it.
        SettingList__Exclude_Process_Fill()
        GetFooterLabel2().Visible = True
        GetSettingOption1Combo().Visible = True
        GetFooterLabel2().Text = cExclude

        ' Columns(cExclude) looks the column up by name, so the bound data must have a column with
        ' that name.
        GetEntryGrid().Columns(cExclude).Visible = True

        GetEntryGrid().Columns(cExclude).Width = 300

        GetEntryGrid().Columns(cExclude).HeaderText = cWord_Field

        BookmarkCheckBox.Visible = True
    End Sub

    Public Sub SettingList__Exclude_Process_UpdateOn()

        ' VB string concatenation turns the checkbox Boolean into the text "True" or "False"
        ' inside the statement.
        Dim sSQL As String = cUpDate & cSpace &
            cSet_Span & cSQLFlag_Enabled & cSetProperty & SettingList_Interface_chkOnSettingList_Get() & cDoubleQuote & cSemi

        Db_Data_Execute(cExecuteQuery, sSQL)

    End Sub

    Public Sub SettingList__Exclude_Process_Fill()

        'Get from Table
        IsExcludeListEnabled = False
        ' IsExcludeListEnabled is cleared before the query, so it stays False when nothing comes back.
        commandText = cVacant
        ' The result is not returned; it is read afterward from Support.Database.ResultTable.
        Db_Data_Execute(cExecuteQuery, commandText)

        'divide response
        If Support.Database.ResultTable.Rows.Count > 0 Then

            ' CBool on a DBNull would throw, so a null flag leaves IsExcludeListEnabled False and the
            ' checkbox keeps its previous state.
            If Not IsDBNull(Support.Database.ResultTable.Rows(0)(cSQLFlag_Enabled)) Then
                'Enabled
                IsExcludeListEnabled = CBool(Support.Database.ResultTable.Rows(0)(cSQLFlag_Enabled))

                '-----------------
                'Interface Map
                '-----------------
                'Enabled
                SettingList_Interface_chkOnSettingList_Fill(IsExcludeListEnabled)
            End If

            ' These three calls run only when the query returned rows, so with no rows the grid
            ' and count label keep their previous content.
            SettingOption__Exclude_Data_Open()

            SettingOption_Interface_dgSettingOption_Fill()

            SettingOption_RecordCount_lblRecordCountSettingOption_Fill()


        End If

        ' Runs whether or not any rows came back.
        SettingOption__Exclude_Process_FillArray()
    End Sub

#Region "Process"

    Public Sub SettingOption__Exclude_Process_Add()

        Dim sSQL As String

        ' Embedded double quotes in the trimmed Option1 text are doubled so the value stays one
        ' quoted literal. For example, ab"c is written as "ab""c".
        sSQL = cInsert & cSpace &
            cSQLFlag_Excludes &
            cData_Seperator & cDoubleQuote & Replace(SettingOption_Path_Interface_cmbSettingOption1_Get(), cDoubleQuote, cDoubleQuote & cDoubleQuote) & cDoubleQuote & cSemi

        Db_Data_Execute(cExecuteQuery, sSQL)

    End Sub

#End Region

#End Region

#End Region

End Class
End Namespace
