Imports Support

Namespace WindowsApplication1
    Partial Public Class frmManager
        Inherits Form

        ''' <summary>
        ''' Filled by FunctionImport_Process_Import. Read by
        ''' FunctionImport_Helper_IsKeywordAvailable at row _state.KeywordIndex.
        ''' </summary>
        Private ReportTable As DataTable
        ''' <summary>
        ''' Holds the URL rows of the import's second pass. Read by
        ''' FunctionImport_Helper_IsUrlAvailable at row _state.UrlIndex.
        ''' </summary>
        Private ReportResultTable As DataTable
        ''' <summary>
        ''' Set by FunctionSearch_Process_Start from the first result row. Later written into the
        ''' first lookup in FunctionSearch_Interface_lblResult_Fill.
        ''' </summary>
        Private ReportRowCount As Long

        '-------------------------------------------------

#Region "Function - Import - Helper"

        ''' <summary>
        ''' Needs ReportTable to be filled and _state.KeywordIndex to point at one of its rows.
        ''' Returns True when the lookup returns at least one row. The call replaces
        ''' Database.ResultTable, so any caller holding results must copy them first.
        ''' </summary>
        Public Function FunctionImport_Helper_IsKeywordAvailable() As Boolean

            Dim Available As Boolean = False

            Dim SQL As String
            ' The query text joins three cells of the current row between fixed pieces of text.
            SQL = AssemblyResolver.ComposeText(5, 14L, 1261731119) & ReportTable.Rows(CInt(_state.KeywordIndex))(AssemblyResolver.ComposeText(0, 1L, 1261705099)) &
                AssemblyResolver.ComposeText(0, 15L, 1261731171) & AssemblyResolver.ComposeText(2, 2L, 1261731365) &
                ReportTable.Rows(CInt(_state.KeywordIndex))(AssemblyResolver.ComposeText(1, 8L, 1261710386)) &
                AssemblyResolver.ComposeText(7, 14L, 1261728011) & AssemblyResolver.ComposeText(2, 6L, 1261731176) &
                ReportTable.Rows(CInt(_state.KeywordIndex))(AssemblyResolver.ComposeText(3, 4L, 1261707428))

            Db_Data_Execute(AssemblyResolver.ComposeText(2, 5L, 1261713301), SQL)

            'check if keyword is available
            If Database.ResultTable.Rows.Count > 0 Then
                Available = True
            End If

            Return Available

        End Function

        ''' <summary>
        ''' Works like the keyword check, but on ReportResultTable at _state.UrlIndex. Returns True
        ''' when the lookup returns one or more rows.
        ''' </summary>
        Public Function FunctionImport_Helper_IsUrlAvailable() As Boolean

            Dim Available As Boolean = False

            Dim SQL As String
            ' Only the first cell passes through AssemblyResolver.NormalizeText before it is
            ' joined. The other two cells are appended as they are.
            SQL = AssemblyResolver.ComposeText(7, 10L, 1261701466) & AssemblyResolver.NormalizeText(CStr(ReportResultTable.Rows(CInt(_state.UrlIndex))(AssemblyResolver.ComposeText(4, 11L, 1261706198))), 109, 56) &
                AssemblyResolver.ComposeText(8, 13L, 1261731179) & AssemblyResolver.ComposeText(3, 10L, 1261731545) &
                ReportResultTable.Rows(CInt(_state.UrlIndex))(AssemblyResolver.ComposeText(0, 14L, 1261710474)) &
                AssemblyResolver.ComposeText(2, 0L, 1261728014) & AssemblyResolver.ComposeText(7, 1L, 1261731181) &
                ReportResultTable.Rows(CInt(_state.UrlIndex))(AssemblyResolver.ComposeText(3, 10L, 1261707428))

            Db_Data_Execute(AssemblyResolver.ComposeText(8, 10L, 1261713311), SQL)

            'check if URL is available
            If Database.ResultTable.Rows.Count > 0 Then
                Available = True
            End If

            Return Available

        End Function

#End Region

        '------------------------------------------------------

#Region "Function - Old - Process"

        ''' <summary>
        ''' Runs two fixed statements, one after the other, on separate Db_Data_Execute calls.
        ''' </summary>
        Public Sub FunctionOld_Process_MakeOld()

            Dim SQL As String

            SQL = AssemblyResolver.ComposeText(1, 3L, 1261731192)

            Db_Data_Execute(AssemblyResolver.ComposeText(8, 6L, 1261713329), SQL)

            SQL = AssemblyResolver.ComposeText(2, 15L, 1261731238)

            Db_Data_Execute(AssemblyResolver.ComposeText(3, 8L, 1261713338), SQL)

        End Sub

#End Region

        '------------------------------------------------------

#Region "Function - Search - Process"

        Public Sub _FunctionSearch_()

        End Sub

        ''' <summary>
        ''' Count - 2 stops one short of the grid's last row. With 5 rows, i runs from 0 to 3; with
        ''' a single row, the loop does not run.
        ''' </summary>
        Public Sub FunctionSearch_Process_Base()

            Dim SQL As String

            For i As Integer = 0 To GetResultsGrid().Rows.Count - 2

                ' One cell is reduced by TextResources.ExtractKeyword; a second cell's value is
                ' appended as it stands.
                SQL = AssemblyResolver.ComposeText(3, 3L, 1261705637) & TextResources.ExtractKeyword(CStr(GetResultsGrid().Rows(i).Cells(AssemblyResolver.ComposeText(4, 4L, 1261706198)).Value)) &
                    AssemblyResolver.ComposeText(2, 12L, 1261700063) & AssemblyResolver.ComposeText(1, 12L, 1261700275) &
                    GetResultsGrid().Rows(i).Cells(AssemblyResolver.ComposeText(8, 11L, 1261710531)).Value

                Db_Data_Execute(AssemblyResolver.ComposeText(0, 13L, 1261713337), SQL)

            Next

        End Sub

        ''' <summary>
        ''' Both values are reset to -1 first, so the first label fill takes its early exit. If the
        ''' lookup returns no row they stay at -1, and the second fill exits early as well.
        ''' </summary>
        Public Sub FunctionSearch_Process_Start()

            _state.UpdateEnd = -1
            _state.UpdateTotal = -1

            FunctionSearch_Interface_lblResult_Fill()

            Dim IsContainsData As Boolean

            Dim SQL As String
            ' The selected search mode is substituted into a template by Common.ReplaceText.
            SQL = Common.ReplaceText(AssemblyResolver.ComposeText(8, 2L, 1261731211), FunctionSearch_Interface_cmbSearchResearch_Get(), AssemblyResolver.ComposeText(5, 7L, 1261713331), 388, 442)

            Db_Data_Execute(AssemblyResolver.ComposeText(8, 6L, 1261713311), SQL)

            'check number of rows
            IsContainsData = Database.ResultTable.Rows.Count > 0

            If IsContainsData = True Then

                ' All three values are taken from the first row only; any further rows are
                ' ignored.
                ReportRowCount = CLng(Database.ResultTable.Rows(0)(AssemblyResolver.ComposeText(8, 3L, 1261707439)))
                _state.UpdateEnd = CLng(Database.ResultTable.Rows(0)(AssemblyResolver.ComposeText(5, 11L, 1261710479)))
                _state.UpdateTotal = CLng(Database.ResultTable.Rows(0)(AssemblyResolver.ComposeText(4, 9L, 1261710543)))

            Else

                ' Shown when the lookup returns no row. The message asks the user to create the
                ' search template first.
                MsgBox("Bitte zuerst die Such-Vorlage erstellen.")

            End If

            FunctionSearch_Interface_lblResult_Fill()

        End Sub

        Public Sub FunctionSearch_Process_List()

            _state.IsLoaded = True

        End Sub

        ''' <summary>
        ''' Each call adds the three modes again, so calling this twice lists every mode twice.
        ''' </summary>
        Public Sub FunctionSearch_Process_Initialize()
            FunctionSearch_Interface_cmbSearchResearch_Add("Meiste Treffer")
            FunctionSearch_Interface_cmbSearchResearch_Add("Anzahl Links")
            FunctionSearch_Interface_cmbSearchResearch_Add("Anzahl Keyword")

        End Sub

        Public Sub FunctionSearch_Interface_cmbSearchResearch_Add(ByVal sValue As String)

            GetModeCombo().Items.Add(sValue)

        End Sub

        Public Sub FunctionSearch_Interface_cmbSearchResearch_Fill(ByVal sValue As String)

            GetModeCombo().Text = sValue

        End Sub

        Public Function FunctionSearch_Interface_cmbSearchResearch_Get() As String

            Return AssemblyResolver.NormalizeText(GetModeCombo().Text, 878, 827)

        End Function

        Public Sub FunctionSearch_Interface_cmbSearchResearch_Clear()

            GetModeCombo().Items.Clear()

        End Sub

        ''' <summary>
        ''' Does nothing when _state.UpdateEnd is -1. Otherwise it runs two lookups, one keyed by
        ''' ReportRowCount and one keyed by _state.UpdateEnd. Each value found is appended to
        ''' ResultText.
        ''' </summary>
        Public Sub FunctionSearch_Interface_lblResult_Fill()

            Dim ResultText As String
            Dim SQL As String
            Dim IsContainsData As Boolean

            ' Here the flag is True when no start values have been read, which is the opposite of
            ' its later meaning.
            IsContainsData = _state.UpdateEnd = -1

            If IsContainsData = True Then
                ResultText = "Keine Treffer"
                Return
            End If

            SQL = AssemblyResolver.ComposeText(3, 3L, 1261711110) & ReportRowCount

            Db_Data_Execute(AssemblyResolver.ComposeText(1, 12L, 1261713302), SQL)

            IsContainsData = Database.ResultTable.Rows.Count > 0

            If IsContainsData = True Then
                ' ResultText starts unset, and & treats Nothing as an empty string, so the first
                ' value found starts the text.
                ResultText = ResultText & Database.ResultTable.Rows(0)(AssemblyResolver.ComposeText(5, 6L, 1261707350))
            End If

            SQL = AssemblyResolver.ComposeText(7, 1L, 1261730850) & _state.UpdateEnd

            Db_Data_Execute(AssemblyResolver.ComposeText(2, 11L, 1261713301), SQL)

            IsContainsData = Database.ResultTable.Rows.Count > 0

            If IsContainsData = True Then
                ResultText = ResultText & AssemblyResolver.ComposeText(4, 0L, 1261708775) & Database.ResultTable.Rows(0)(AssemblyResolver.ComposeText(6, 0L, 1261706407))
            End If

        End Sub

        Public Function FunctionSearch_Interface_lblResult_Get() As String

            Return Nothing

        End Function

#End Region

        '--------------------------------------------------------

#Region "Setting List"

        ''' <summary>
        ''' A click on an EntryGrid cell refreshes the option fields of the selected list. Any other
        ''' selection does nothing.
        ''' </summary>
        Private Sub RefreshSettingOptions(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EntryGrid.CellClick

            'select correct setting option
            If SettingList_Interface_cmbSettingList_Get() = AssemblyResolver.ComposeText(5, 8L, 1261730842) Then
                SettingOption__Exclude_Process_FillFromGrid()
            ElseIf SettingList_Interface_cmbSettingList_Get() = AssemblyResolver.ComposeText(4, 12L, 1261730913) Then
                SettingOption__Report_Process_FillFromGrid()
            End If

        End Sub

        Private Sub OnSettingListUpdate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BookmarkCheckBox.CheckedChanged

            'select correct setting option
            If SettingList_Interface_cmbSettingList_Get() = AssemblyResolver.ComposeText(0, 2L, 1261730847) Then
                SettingList__Exclude_Process_UpdateOn()
            End If

        End Sub

        ''' <summary>
        ''' The list is reset before SetUp, and SetUp runs before Fill for the chosen list.
        ''' </summary>
        Private Sub ResetSettingList(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SortCombo2.SelectedIndexChanged

            'Settting List
            SettingList_Process_Reset()

            'select correct setting option
            If SettingList_Interface_cmbSettingList_Get() = AssemblyResolver.ComposeText(7, 11L, 1261730840) Then
                SettingList__Exclude_Process_SetUp()
                SettingList__Exclude_Process_Fill()
            ElseIf SettingList_Interface_cmbSettingList_Get() = AssemblyResolver.ComposeText(6, 14L, 1261730915) Then
                SettingList__Report_Process_SetUp()
                SettingList__Report_Process_Fill()
            End If

        End Sub

        ''' <summary>
        ''' Only the first list also refills its option array after expanding.
        ''' </summary>
        Private Sub ExpandSettingList(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpandButton.Click

            'select correct setting item
            If SettingList_Interface_cmbSettingList_Get() = AssemblyResolver.ComposeText(6, 8L, 1261730841) Then
                SettingList__Exclude_Process_Expand()
                SettingOption__Exclude_Process_FillArray()
            ElseIf SettingList_Interface_cmbSettingList_Get() = AssemblyResolver.ComposeText(6, 0L, 1261730915) Then
                SettingList__Report_Process_Expand()
            End If

        End Sub

        '------------------------------------------------------

        Public Sub SettingList_Process_Initialize()

            ' The two lists are "Ausschlüsse" (exclusions) and "Berichte" (reports).
            SettingList_Interface_cmbSettingList_Add("Ausschlüsse")
            SettingList_Interface_cmbSettingList_Add("Berichte")

            SettingList_Interface_cmbSettingOption_Add("Sprache")
            SettingList_Interface_cmbSettingOption_Add("Tabelle")
            SettingList_Interface_cmbSettingOption_Add("Datenbank")
            SettingList_Interface_cmbSettingOption_Add("Programm")

            ' The exclusion options are initialized first, and then the exclusion list is filled.
            SettingOption__Exclude_Process_Initialize()
            SettingList__Exclude_Process_Fill()

        End Sub

#End Region

    End Class
End Namespace
