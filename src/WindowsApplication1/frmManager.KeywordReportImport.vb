' Imports a tab-separated keyword report file into XX_REPORT_DETAIL, using per-catalog column
' settings read from the same table. Keyword_Report_Process_GetReportColumns reads the first row
' matching the keyword combo text and stores its column positions and first line in _state.
' Keyword_Report_Process_ImportReport needs those values, and Keyword_Report_Import_Helper_IsValid
' should pass first because the import reads the settings path without a check. The remaining
' members wrap the two combo boxes and dispatch on the command text, which is compared with pairs
' of operation constants joined as strings.
Imports System.IO

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    Private commandLabel3 As Label
    Private DetailBrowser As WebBrowser
    Private DetailCombo As ComboBox

#Region "ReportFeature"

    ''' <summary>
    ''' Resets all four settings to -1 before the query, so a missing row or a null field leaves -1.
    ''' Only the first result row is read, even if several match.
    ''' </summary>
    Public Sub Keyword_Report_Process_GetReportColumns()
        'Get Catalog Report ID
        _state.ReportValueColumn = -1
        _state.ReportNoteColumn = -1
        _state.ReportIndexColumn = -1
        _state.ReportFirstLine = -1
        ' Single quotes in the keyword text are doubled so the text stays inside the N'' literal.
        commandText = "SELECT * FROM XX_REPORT_DETAIL WHERE Catalog_Name_Value=N'" & Replace(Keyword_Report_Interface_cmbValue1KeywordMain_Get(), "'", "''") & "'"
        Db_Data_Execute("sys_catalogReport", commandText)

        ' The query's rows are read back from Support.Database.ResultTable after Db_Data_Execute.
        If Support.Database.ResultTable.Rows.Count > 0 Then
            If IsDBNull(Support.Database.ResultTable.Rows(0)("CATALOG_ID")) = False Then
                _state.ReportValueColumn = CLng(Support.Database.ResultTable.Rows(0)("CATALOG_ID"))
            End If

            'Get Catalog Note ID
            If IsDBNull(Support.Database.ResultTable.Rows(0)("CATALOG_SUMMARIZE_ID")) = False Then
                _state.ReportNoteColumn = CLng(Support.Database.ResultTable.Rows(0)("CATALOG_SUMMARIZE_ID"))
            End If

            If IsDBNull(Support.Database.ResultTable.Rows(0)("REQUIRE_REPORT_TIME")) = False Then
                _state.ReportIndexColumn = CLng(Support.Database.ResultTable.Rows(0)("REQUIRE_REPORT_TIME"))
            End If

            If IsDBNull(Support.Database.ResultTable.Rows(0)("INPUT_PARAMETER_NUM")) = False Then
                ' INPUT_PARAMETER_NUM becomes the 1-based first file line to import. If it stays
                ' -1, every line passes the line check in the import.
                _state.ReportFirstLine = CLng(Support.Database.ResultTable.Rows(0)("INPUT_PARAMETER_NUM"))
            End If
        End If

    End Sub
    Public Sub Keyword_Report_Process_ImportReport()
        Dim sPath As String = Setting_Path_Process_Get()

        ' The whole file is loaded at once, and each element is one line without its line ending.
        Dim sFileContent() As String = File.ReadAllLines(sPath)
        Dim sLine As String = Nothing

        ' iIndex counts lines from 1 to match ReportFirstLine. With ReportFirstLine 3, the first
        ' two lines are skipped.
        Dim iIndex As Long = 0

        ' sFileValue1 starts empty so the insert loop runs zero times when no line was taken. The
        ' three lists are appended in the same step for each taken line, so index i in each comes
        ' from the same file line.
        Dim sFileValue1() As String = {} 'Access_Value1
        Dim sFileIndex() As String = Nothing 'Access_Value2
        Dim sFileNote() As String = Nothing 'Access_Value3

        For Each sLine In sFileContent
            iIndex += 1

            ' With no settings row for the catalog (ReportValueColumn -1) no line is read.
            If iIndex >= _state.ReportFirstLine And _state.ReportValueColumn > -1 Then
                ' ReportValueColumn, ReportNoteColumn and ReportIndexColumn are zero-based positions into the
                ' tab-split fields of the line.
                Dim sArray() As String = sLine.Split(vbTab)

                Array_Add(sFileValue1, sArray(_state.ReportValueColumn))
                ' Only the note and time fields go through NormalizeText. The value field is
                ' stored exactly as read.
                Array_Add(sFileNote, Support.AssemblyResolver.NormalizeText(sArray(_state.ReportNoteColumn), 376, 301))
                Array_Add(sFileIndex, Support.AssemblyResolver.NormalizeText(sArray(_state.ReportIndexColumn), 942, 1019))
            End If
        Next

        Dim iValue As Long = 0
        Dim iIndex2 As Long = 0

        Dim vSql2 As String = Nothing

        For i As Integer = 0 To sFileValue1.Length - 1
            ' Values for which Keyword_Helper_IsKeywordAvailable returns True get no insert.
            If Keyword_Helper_IsKeywordAvailable(sFileValue1(i)) = True Then Continue For

            'Summary Sql
            '-------------------------------------------------------------------------------------------------------------
            If sFileNote(i) = "" Then
                ' An empty note becomes 0. A non-empty note that CLng cannot convert throws, and
                ' rows already inserted by earlier passes stay written.
                iValue = 0
            Else
                iValue = CLng(sFileNote(i))
            End If

            'Report Time Sql
            '-------------------------------------------------------------------------------------------
            If sFileIndex(i) = "" Then
                ' The same rule applies to the time field: empty gives 0, and non-numeric text
                ' throws.
                iIndex2 = 0
            Else
                iIndex2 = CLng(sFileIndex(i))
            End If

            ' Splitting on single spaces gives the word count stored as the column index. "red
            ' wool scarf" gives 3, but a double space adds an empty part, so "a  b" also gives 3.
            Dim sArray() As String = sFileValue1(i).Split(" ")

            'Create Sql
            '-----------------------------------------------------------------------------------------------------
            Dim vSource(12) As String
            ' The thirteen pieces are joined in order. VALUES has no column list, so the piece
            ' order must follow the table's column order.
            vSource(0) = "INSERT INTO XX_REPORT_DETAIL VALUES("

            ' currentId is the same for every row inserted by one import.
            vSource(1) = CStr(currentId) 'Report Header ID

            vSource(2) = ","

            'Catalog Name
            vSource(3) = CStr(_state.KeywordTypeId)

            vSource(4) = ","

            'Column Name
            vSource(5) = "N'" & Replace(sFileValue1(i), "'", "''") & "'"

            vSource(6) = ","

            'Column Index
            vSource(7) = CStr(sArray.Length)

            vSource(8) = ","


            'Catalog Display ID
            vSource(9) = CStr(iValue)

            vSource(10) = ","

            'Value Column ID
            vSource(11) = CStr(iIndex2)

            vSource(12) = ")"


            ' With currentId 12, KeywordTypeId 5, name "red wool scarf", note "" and time "7", this
            ' gives INSERT INTO XX_REPORT_DETAIL VALUES(12,5,N'red wool scarf',3,0,7).
            vSql2 = String.Concat(vSource)

            ' Each row is sent as its own statement, one call per value.
            Db_Data_Execute("sys_writecatalogreportDetail", vSql2)
        Next

        Return

    End Sub

    ''' <summary>
    ''' Returns False after a message when KeywordTypeId is still -1 or the settings path names no
    ''' existing file. The import reads that path with File.ReadAllLines, so it should only run
    ''' after this passes.
    ''' </summary>
    Public Function Keyword_Report_Import_Helper_IsValid() As Boolean

        ' bResult starts True, and each failed check sets it False.
        Dim bResult As Boolean = True
        Dim bCheck As Boolean

        'Check If
        bCheck = _state.KeywordTypeId = -1
        If bCheck = True Then
            bResult = False
            MsgBox("Path Of ""Keyword"" folder have not been founded? Please go to the setting form to fill it. If your ""Database"" is undefined, please left blank.", MsgBoxStyle.OkOnly)
        Else
            ' The file is only checked when KeywordTypeId is set, so at most one message appears.
            bCheck = Not File.Exists(Setting_Path_Process_Get())
            If bCheck = True Then
                bResult = False
                MsgBox("Path Of ""Keyword"" folder have not been founded? Please go to the setting form to fill it. If your ""Database"" is undefined, please left blank.", MsgBoxStyle.OkOnly)
            End If
        End If

        Return bResult

    End Function
    ''' <summary>
    ''' An empty keyword text shows the message and returns False at once, before any command check.
    ''' </summary>
    Public Function Keyword_Report_Filter_Helper_IsValid() As Boolean
        Dim bResult As Boolean
        Dim bCheck As Boolean

        'Check required information

        bResult = True

        'Check IF
        bCheck = Keyword_Report_Interface_cmbValue1KeywordMain_Get() = ""
        If bCheck = True Then
            MsgBox("Keyword or Note should have a value to search.", MsgBoxStyle.OkOnly)
            bResult = False
            Return bResult
        End If

        'Check WHAT
        bCheck = (Keyword_Report_Interface_CmbReportCommand_Get() = (CONTROL_OPERATION_REPORT_OR & CONTROL_OPERATION_REPORT_NOTE) Or
                  Keyword_Report_Interface_CmbReportCommand_Get() = (CONTROL_OPERATION_SELECT_OR & CONTROL_OPERATION_REPORT_NOTE) Or
                  Keyword_Report_Interface_CmbReportCommand_Get() = (CONTROL_OPERATION_SELECT_OR & CONTROL_OPERATION_SUMMARY) Or
                  Keyword_Report_Interface_CmbReportCommand_Get() = (CONTROL_OPERATION_REPORT_OR & CONTROL_OPERATION_SUMMARY))
        If bCheck = True Then
            'Check IS
            Dim bCheck2 As Boolean

            bCheck2 = IsDBNull(Keyword_Report_Interface_cmbValue1KeywordMain_Get())
            If bCheck2 = True Then GoTo LB_WARNING
        End If

        'Return
        Return bResult

        'Message
LB_WARNING:
        MsgBox("Keyword or Note should have a value to search.", MsgBoxStyle.OkOnly)
        bResult = False
        Return bResult
    End Function

    ''' <summary>
    ''' The command wrappers act on TypeComboBox and the keyword wrappers act on KeywordComboBox.
    ''' Fill sets the displayed text without adding an item.
    ''' </summary>
    Public Sub Keyword_Report_Interface_CmbReportCommand_Add(sValue As String)
        TypeComboBox.Items.Add(sValue)
    End Sub
    Public Sub Keyword_Report_Interface_CmbReportCommand_Fill(sValue As String)
        TypeComboBox.Text = sValue
    End Sub
    Public Sub Keyword_Report_Interface_CmbReportCommand_Clear()
        TypeComboBox.Items.Clear()
    End Sub
    Public Sub Keyword_Report_Interface_cmbValue1KeywordMain_Add(sValue As String)
        KeywordComboBox.Items.Add(sValue)
    End Sub
    Public Sub Keyword_Report_Interface_cmbValue1KeywordMain_Fill(sValue As String)
        KeywordComboBox.Text = sValue
    End Sub
    ''' <summary>
    ''' Returns the typed text, which need not be one of the items. Both the settings query and the
    ''' filter check read it.
    ''' </summary>
    Public Function Keyword_Report_Interface_cmbValue1KeywordMain_Get() As String
        Return KeywordComboBox.Text
    End Function
    Public Sub Keyword_Report_Interface_cmbValue1KeywordMain_Clear()
        KeywordComboBox.Items.Clear()
    End Sub
    Public Sub Keyword_Interface_lblNoteKeywordMain_Fill(sValue As String)
        GetDetailLabel2().Text = sValue
    End Sub

    ''' <summary>
    ''' Runs on CategoryComboBox3 selection. The two note commands fill the select options, and
    ''' select-or-summary fills the move options. Keyword_Others_Process_FillNote runs after either
    ''' branch, and also when neither matches.
    ''' </summary>
    Private Sub OnCommandChangedFillOptions(ByVal sender As Object, ByVal e As System.EventArgs) Handles CategoryComboBox3.SelectedIndexChanged
        If Keyword_Report_Interface_CmbReportCommand_Get() = (CONTROL_OPERATION_REPORT_OR & CONTROL_OPERATION_REPORT_NOTE) Or
             Keyword_Report_Interface_CmbReportCommand_Get() = (CONTROL_OPERATION_SELECT_OR & CONTROL_OPERATION_REPORT_NOTE) Then
            Keyword_Others_Select_Process_FillOpt()

        ElseIf Keyword_Report_Interface_CmbReportCommand_Get() = (CONTROL_OPERATION_SELECT_OR & CONTROL_OPERATION_SUMMARY) Then

            Keyword_Others_Move_Process_FillOpt()

        End If

        Keyword_Others_Process_FillNote()


    End Sub

    Public Sub Keyword_Select_Process_Initialize()

    End Sub

    ''' <summary>
    ''' The branches are tested in order and only the first match runs. A command text outside these
    ''' pairs does nothing.
    ''' </summary>
    Private Sub OnCommandChangedDispatch(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConfirmButton2.Click

        If Keyword_Report_Interface_CmbReportCommand_Get() = (CONTROL_OPERATION_SELECT_OR & CONTROL_OPERATION_REPORT_NOTE) Then
            MsgBox("Undefined", MsgBoxStyle.OkOnly)
            'Select Action
        ElseIf Keyword_Report_Interface_CmbReportCommand_Get() = (CONTROL_OPERATION_REPORT_OR & CONTROL_OPERATION_REPORT_NOTE) Or
               Keyword_Report_Interface_CmbReportCommand_Get() = (CONTROL_OPERATION_SELECT_OR & CONTROL_OPERATION_REPORT_NOTE) Then
            Keyword_Others_Select_Event_Select()
            'Filter Action

        ElseIf Keyword_Report_Interface_CmbReportCommand_Get() = (CONTROL_OPERATION_SELECT_OR & CONTROL_OPERATION_SUMMARY) Or
               Keyword_Report_Interface_CmbReportCommand_Get() = (CONTROL_OPERATION_REPORT_OR & CONTROL_OPERATION_SUMMARY) Then
            Keyword_Others_Output_Event_Output()

            'Catalog, Value 1
        ElseIf Keyword_Report_Interface_CmbReportCommand_Get() = (CONTROL_OPERATION_REPORT_OR & CONTROL_OPERATION_SELECT_AND) Then
            Keyword_Others_Move_Event_Move()

            'Reset Action
        ElseIf Keyword_Report_Interface_CmbReportCommand_Get() = CONTROL_OPERATION_SELECT_OR & CONTROL_OPERATION_SELECT_AND Then
            ' The select-or plus select-and command reloads the keyword data instead of running an
            ' action.
            RefreshKeywordData()
        End If

    End Sub

#End Region


End Class
End Namespace
