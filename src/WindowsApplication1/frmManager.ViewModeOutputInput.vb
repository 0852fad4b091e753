' Handles part of the manager form's URL research screen. It gathers grid rows that pass a URL
' check into a pending list and checks a single row for a found URL and files. It also switches
' the window between a full layout and a compact layout docked at the bottom of the screen, and
' writes joined lines into the output/input box. Form resize-end and a checkbox change both call
' the same layout toggle. A timer refreshes the output box on each tick. The Initialize methods
' set the starting view mode and the timer interval.
Imports System.IO

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    Private previewWebBrowser As WebBrowser
    Private WithEvents refreshCommandButton As Button
    Private mainTabPages As TabControl
    Private ViewMode As String

#Region "UrlResearch - Add Selected"

    ''' <summary>
    ''' Rebuilds PendingResearchUrls from rows marked valid whose file is not yet on disk. Slot 0 is
    ''' never filled, so entries sit at 1..n and the upper bound equals the count. With no matching
    ''' rows PendingResearchUrls stays Nothing.
    ''' </summary>
    Public Sub UrlResearch_AddSelected_Process_Clean()
        ' Holds the last filled index. Because it starts at 0, the first match grows the array to
        ' bounds 0..1 and fills slot 1.
        Dim lUrlResearch_AddSelected_Process_RedimRow As Long
        _state.PendingResearchUrls = Nothing
        For iUrlResearch_AddSelected_Process_RowIndex As Integer = 0 To ResultsGrid.RowCount - 1
            ' A row qualifies when its UrlIsValid cell is True and no file exists at the path that
            ' UrlResearch_Helper_IsFound returns for its UrlToLoad text.
            If ResultsGrid.Rows(iUrlResearch_AddSelected_Process_RowIndex).Cells("UrlIsValid").Value = True And Not File.Exists(UrlResearch_Helper_IsFound(CStr(ResultsGrid.Rows(iUrlResearch_AddSelected_Process_RowIndex).Cells("UrlToLoad").Value))) Then
                ' Preserve keeps the earlier entries. For example, after two matches the bound is
                ' 2, so a third match grows it to 3 and writes slot 3.
                ReDim Preserve _state.PendingResearchUrls(CInt(lUrlResearch_AddSelected_Process_RedimRow) + 1)
                lUrlResearch_AddSelected_Process_RedimRow += 1
                ' Stores the text after NormalizeText, not the raw cell value.
                _state.PendingResearchUrls(CInt(lUrlResearch_AddSelected_Process_RedimRow)) = Support.TextResources.NormalizeText(CStr(ResultsGrid.Rows(iUrlResearch_AddSelected_Process_RowIndex).Cells("UrlToLoad").Value))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks the UrlIsFound and UrlHasFiles cells of row lRow and shows one message box for each
    ''' empty cell, so a row missing both gives two messages. Returns False if either cell is empty
    ''' and True otherwise.
    ''' </summary>
    Public Function UrlResearch_AddSelected_Helper_IsValid(lRow As Long) As Boolean
        UrlResearch_AddSelected_Helper_IsValid = True
        Dim sText As String()

        ' CStr of an empty cell gives Nothing, and Len of Nothing is 0, so an empty cell and a
        ' blank string both count as missing.
        If Len(CStr(ResultsGrid.Rows(lRow).Cells("UrlIsFound").Value)) = 0 Then
            sText = {"Url not found at row ",
                                 CStr(lRow),
                                 strASTERISK,
                                 CStr(ResultsGrid.Rows(lRow).Cells("UrlToLoad").Value),
                                 strSINGLEQUOTE}
            MsgBox(String.Concat(sText))
            UrlResearch_AddSelected_Helper_IsValid = False
        End If

        If Len(CStr(ResultsGrid.Rows(lRow).Cells("UrlHasFiles").Value)) = 0 Then
            sText = {"No files at row ",
                                 CStr(lRow),
                                 strASTERISK,
                                 CStr(ResultsGrid.Rows(lRow).Cells("UrlToLoad").Value),
                                 strSINGLEQUOTE}
            MsgBox(String.Concat(sText))
            UrlResearch_AddSelected_Helper_IsValid = False
        End If
    End Function

#End Region

#Region "Resize - Resize"

    ''' <summary>
    ''' Must run before the first toggle, because the toggle does nothing unless ViewMode holds the
    ''' full or mini value.
    ''' </summary>
    Public Sub UrlResearch_Resize_Process_Initialize()
        ViewMode = strFULL
    End Sub
    ''' <summary>
    ''' ResizeEnd comes from a user drag, so each manual resize or move flips the layout.
    ''' </summary>
    Private Sub OnFormResize(sender As Object, e As EventArgs) Handles MyBase.ResizeEnd
        UrlResearch_Resize_Process_ViewMode()
    End Sub
    Private Sub OnViewModeChanged(sender As Object, e As EventArgs) Handles enabledCheckBox3.CheckedChanged
        UrlResearch_Resize_Process_ViewMode()
    End Sub
    ''' <summary>
    ''' Toggles between full and compact layout. If ViewMode is neither value, nothing changes, so
    ''' the Initialize method must have set it first.
    ''' </summary>
    Public Sub UrlResearch_Resize_Process_ViewMode()
        If ViewMode = strFULL Then
            ViewMode = strMINI
            Me.Width = Me.Width - 300

            Me.TopMost = True
            ' Centres the form horizontally and puts its bottom edge on the bottom of the working
            ' area. For example, a width of 1920 and a form of 901 give 1019 / 2 = 509.5, and the
            ' conversion to Integer rounds this to 510.
            Dim x As Integer = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
            Dim y As Point = New Point(x, Screen.PrimaryScreen.WorkingArea.Bottom - Me.Height)
            Me.Location = y

            ' The full branch adds back the same 100 and 120, so the widths return to their old
            ' values only if nothing else changed them while the form was compact.
            GetMainTabs().Width = GetMainTabs().Width - 100
            MainTabControl.Width = MainTabControl.Width - 120

            ' The full branch makes the same set of controls visible again, so any control added
            ' to one list must be added to the other.
            RefreshButton.Visible = False
            FilterComboBox2.Visible = False
            CloseButton.Visible = False
            SortComboBox.Visible = False
            GetEditButton().Visible = False
            HeaderLabel.Visible = False
            CategoryComboBox.Visible = False
            PreviewBrowser.Visible = False
            TitleCaption.Visible = False
            RegionComboBox2.Visible = False
            RegionSelector.Visible = False
            ApplyButton2.Visible = False
            DescriptionCaption.Visible = False
            EnableOption.Visible = False
            GetRunButton().Visible = False
            GetFilterCombo2().Visible = False
            LanguageSelector.Visible = False
            GetModeCombo().Visible = False
            GetSourceCombo().Visible = False
            GetTargetCombo().Visible = False
            DescriptionCaption.Visible = False
            ApplyButton2.Visible = False
            RegionSelector.Visible = False
            TitleCaption.Visible = False
            GetFooterLabel3().Visible = False
            GetHeaderLabel().Visible = False
            GetTotalLabel2().Visible = False
            GetErrorLabel().Visible = False
        ElseIf ViewMode = strMINI Then
            ViewMode = strFULL
            Me.Width = Me.Width + 300

            ' The form stays above other windows only while it is compact.
            Me.TopMost = False
            Dim x As Integer = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
            Dim y As Point = New Point(x, Screen.PrimaryScreen.WorkingArea.Bottom - Me.Height)
            Me.Location = y

            GetMainTabs().Width = GetMainTabs().Width + 100
            MainTabControl.Width = MainTabControl.Width + 120

            RefreshButton.Visible = True
            FilterComboBox2.Visible = True
            CloseButton.Visible = True
            SortComboBox.Visible = True
            GetEditButton().Visible = True
            HeaderLabel.Visible = True
            CategoryComboBox.Visible = True
            PreviewBrowser.Visible = True
            TitleCaption.Visible = True
            RegionComboBox2.Visible = True
            RegionSelector.Visible = True
            ApplyButton2.Visible = True
            DescriptionCaption.Visible = True
            EnableOption.Visible = True
            GetRunButton().Visible = True
            GetFilterCombo2().Visible = True
            LanguageSelector.Visible = True
            GetModeCombo().Visible = True
            GetSourceCombo().Visible = True
            GetTargetCombo().Visible = True
            DescriptionCaption.Visible = True
            ApplyButton2.Visible = True
            RegionSelector.Visible = True
            TitleCaption.Visible = True
            GetFooterLabel3().Visible = True
            GetHeaderLabel().Visible = True
            GetTotalLabel2().Visible = True
            GetErrorLabel().Visible = True
        End If
    End Sub
#End Region

#Region "Timer"
    Public Sub UrlResearchTimer_Process_Initialize()
        ' 30000 ms is 30 seconds between ticks. Setting Interval does not start the timer.
        RefreshTimer.Interval = 30000
    End Sub
    Private Sub OnUrlResearchTimerTick(sender As Object, e As EventArgs) Handles RefreshTimer.Tick
        OutputInput_Process_FillValue()
    End Sub

#End Region

#Region "OutputInput"

    ''' <summary>
    ''' Adds the links and images entries to the input-type combo, with the import initialization
    ''' run both before and after.
    ''' </summary>
    Public Sub OutputInput_Process_Initialize()
        OutputInputImport_Process_Initialize()
        OutputInput_Interface_cmbInputType_Add(strLINKS)
        OutputInput_Interface_cmbInputType_Add(strIMAGES)

        OutputInputImport_Process_Initialize()
    End Sub
    ''' <summary>
    ''' Puts a newline after every element, so {"a","b"} becomes "a", newline, "b", newline. A
    ''' Nothing array shows a message and leaves the box unchanged.
    ''' </summary>
    Public Sub OutputInput_Process_Fill(ByRef asArray() As String)
        Dim sText As String
        If IsNothing(asArray) Then
            MsgBox(strOUTPUTINPUTNULL)
            Exit Sub
        End If
        ' With an empty array the loop never runs and sText stays Nothing, which VB concatenation
        ' treats as an empty string.
        For i As Integer = 0 To asArray.Length - 1
            sText = sText & asArray(i) & strNEWLINE
        Next

        ' For the LISTURLS report command or the CAPTURE URL-list command, the box's current text
        ' is appended after the new lines, so new content appears above the old instead of
        ' replacing it.
        If Keyword_Report_Interface_CmbReportCommand_Get() = "LISTURLS" Or Url_List_Interface_CmbCommandUrlList_Get() = "CAPTURE" Then sText = sText & OutputInput_Interface_txtOutputInput_Get()

        OutputInput_Interface_txtOutputInput_Fill(sText)

        ' Runs after the box has been written, so the line label is filled from the new text.
        OutputInput_Interface_lblLineOutputInput_Fill()
    End Sub

#End Region


End Class
End Namespace
