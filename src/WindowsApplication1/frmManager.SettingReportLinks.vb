Imports Mono.Data.Sqlite
Imports Support
Imports WindowsApplication1.modCommon
Imports WindowsApplication1.modCustom
Imports WindowsApplication1.modSpecial

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"

#End Region

#Region "Setting Settings"

#Region "- Setting Target Report"

    ''' <summary>
    ''' Builds one command text by joining the five option boxes' texts and the first cell of the
    ''' grid's current row, then hands it to Db_Data_Execute with the insert key.
    ''' SettingList__Report_Process_Expand calls this only for cUpdate and only after
    ''' SettingList__Report_Helper_IsValid has passed. A current grid row is required.
    ''' </summary>
    Public Sub SettingOption__Report_Process_Update()

        commandText = SettingOption_Path_Interface_cmbSettingOption1_Get() _
            & SettingOption_Path_Interface_cmbSettingOption2_Get() _
            & SettingOption_Path_Interface_cmbSettingOption3_Get() _
            & SettingOption_Path_Interface_cmbSettingOption4_Get() _
            & SettingOption_Path_Interface_cmbSettingOption5_Get() _
            & GetEntryGrid().CurrentRow.Cells(0).Value

        Db_Data_Execute(MANAGER_SETTING_OPTION_INSERT, commandText)

    End Sub

    ''' <summary>
    ''' Sends the first cell of the grid's current row as the command text.
    ''' SettingList__Report_Process_Expand uses this routine for both cDelete and cDisable, then
    ''' refills the grid.
    ''' </summary>
    Public Sub SettingOption__Report_Process_Delete()

        commandText = GetEntryGrid().CurrentRow.Cells(0).Value

        Db_Data_Execute(MANAGER_SETTING_OPTION_DELETE, commandText)

    End Sub

    ''' <summary>
    ''' All five boxes are cleared first, so a null cell leaves its box empty instead of keeping the
    ''' previous row's text. A current grid row is required.
    ''' </summary>
    Public Sub SettingOption__Report_Process_FillFromGrid()

        SettingOption__Report_Process_Clear()

        If Not IsDBNull(GetEntryGrid().CurrentRow.Cells(4).Value) Then
            SettingOption_Path_Interface_cmbSettingOption1_Fill(GetEntryGrid().CurrentRow.Cells(4).Value)
        End If

        If Not IsDBNull(GetEntryGrid().CurrentRow.Cells(1).Value) Then
            SettingOption_Path_Interface_cmbSettingOption2_Fill(GetEntryGrid().CurrentRow.Cells(1).Value)
        End If

        If Not IsDBNull(GetEntryGrid().CurrentRow.Cells(10).Value) Then
            SettingOption_Path_Interface_cmbSettingOption3_Fill(GetEntryGrid().CurrentRow.Cells(10).Value)
        End If

        If Not IsDBNull(GetEntryGrid().CurrentRow.Cells(1).Value) Then
            SettingOption_Path_Interface_cmbSettingOption4_Fill(GetEntryGrid().CurrentRow.Cells(1).Value)
        End If

        If Not IsDBNull(GetEntryGrid().CurrentRow.Cells(10).Value) Then
            SettingOption_Path_Interface_cmbSettingOption5_Fill(GetEntryGrid().CurrentRow.Cells(10).Value)
        End If

    End Sub

    Public Sub SettingOption__Report_Process_Clear()

        SettingOption_Path_Interface_cmbSettingOption1_Fill("")
        SettingOption_Path_Interface_cmbSettingOption2_Fill("")
        SettingOption_Path_Interface_cmbSettingOption3_Fill("")

        SettingOption_Path_Interface_cmbSettingOption4_Fill("")
        SettingOption_Path_Interface_cmbSettingOption5_Fill("")

    End Sub

#End Region

#Region "- Setting Target Helper"

    ''' <summary>
    ''' Emptiness is checked on all five boxes before any numeric check, and only boxes 2 to 5 must
    ''' be numeric; box 1 may hold any non-empty text. For example, "abc", "3", "x", "1", "2" passes
    ''' the first check but fails the second, so the second message shows and False is returned.
    ''' </summary>
    Public Function SettingList__Report_Helper_IsValid() As Boolean

        If SettingOption_Path_Interface_cmbSettingOption1_Get() = "" Or _
           SettingOption_Path_Interface_cmbSettingOption2_Get() = "" Or _
           SettingOption_Path_Interface_cmbSettingOption3_Get() = "" Or _
           SettingOption_Path_Interface_cmbSettingOption4_Get() = "" Or _
           SettingOption_Path_Interface_cmbSettingOption5_Get() = "" Then
            MsgBox("Please complete the inputs!")

            Return False
        End If

        If Not IsNumeric(SettingOption_Path_Interface_cmbSettingOption2_Get()) Or _
           Not IsNumeric(SettingOption_Path_Interface_cmbSettingOption3_Get()) Or _
           Not IsNumeric(SettingOption_Path_Interface_cmbSettingOption4_Get()) Or _
           Not IsNumeric(SettingOption_Path_Interface_cmbSettingOption5_Get()) Then

            MsgBox("You have chosen incorrect settings for particular report! It must look like that!")

            Return False
        End If

        Return True

    End Function

#End Region

#Region "Data Base"

    Public Sub SettingOption__Report_Data_Initialize()

        ' The report data methods reuse this shared command, so its connection has to be set here
        ' before they run.
        command.Connection = Database.Connection

    End Sub

    Public Sub SettingOption__Report_Data_Open()

        ' Clearing first keeps Fill from adding the new rows on top of the previous load, since
        ' ReportDetailTable is the table bound to the grid.
        SettingOption__Report_Data_Clear()

        commandText = MANAGER_SETTING_OPTION_SELECT

        command.CommandText = commandText
        _state.Adapter.SelectCommand = command

        _state.Adapter.Fill(_state.ReportDetailTable)

    End Sub

    Public Sub SettingOption__Report_Data_Clear()

        _state.ReportDetailTable.Clear()

    End Sub

#End Region

#End Region

#Region "Country"

#Region "Country Helper"

    Public Function Mode_Helper_IsCountryValid() As Boolean

        commandText = MANAGER_COUNTRY_SELECT
        ' The limit is read from the first column of the first row. A value of 4 passes, while 5
        ' or more shows the message and returns False. No rows at all also returns True.
        Db_Data_Execute(AssemblyResolver.ComposeText(6, 12L, 1261713297), commandText)

        If Database.ResultTable.Rows.Count > 0 Then

            If Database.ResultTable.Rows(0)(0) >= 5 Then
                MsgBox("You have reached the maximum number of countries!")

                Return False
            End If

        End If

        Return True

    End Function

#End Region

#End Region

#Region "Category"

#Region "Category Helper"

    Public Function Mode_Helper_IsCategoryValid() As Boolean

        ' CountryId is appended to the query, so the count and the limit of 5 apply within the
        ' current country.
        commandText = MANAGER_CATEGORY_SELECT & CStr(_state.CountryId)
        Db_Data_Execute(AssemblyResolver.ComposeText(6, 12L, 1261713297), commandText)

        If Database.ResultTable.Rows.Count > 0 Then

            If Database.ResultTable.Rows(0)(0) >= 5 Then
                MsgBox("You have reached the maximum number of categories!")

                Return False
            End If

        End If

        Return True

    End Function

#End Region

#End Region

#Region "Keyword"

#Region "Keyword Helper"

    Public Function Mode_Helper_IsKeywordValid() As Boolean

        commandText = MANAGER_KEYWORD_SELECT
        Db_Data_Execute(AssemblyResolver.ComposeText(6, 12L, 1261713297), commandText)

        ' Unlike the checks above, this one reads the third column and allows up to 19. For
        ' example, 19 returns True, and 20 shows the message and returns False.
        If Database.ResultTable.Rows.Count > 0 Then

            If Database.ResultTable.Rows(0)(2) >= 20 Then
                MsgBox("You have reached the maximum number of keywords!")

                Return False
            End If

        End If

        Return True

    End Function

#End Region

#End Region

#Region "Links"

#Region "Links Process"

    Public Sub Links_Process_Initialize()

        ' For any other plan type this leaves both link labels as they are.
        If sPlanType = "Premium" Then
            Links_Process_On()
        End If

    End Sub

    Public Sub Links_Process_On()

        ProcessLinkLabel.Enabled = True
        ResearchLinkLabel.Enabled = True

        ' Links_Process_On can also be called on its own, so the two labels are enabled for any
        ' plan, but the group box is shown only for Premium.
        If sPlanType = "Premium" Then
            gboLink_LazyTagger.Visible = True
        End If

    End Sub

    Private Sub OnFirstLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ProcessLinkLabel.LinkClicked

        ' Process.Start passes the address to the shell, which opens it with the default handler
        ' for that address.
        Process.Start("https://www.social.example/pages/app-talk/100000000000000")

    End Sub

    Private Sub OnSecondLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ResearchLinkLabel.LinkClicked

        Process.Start("http://www.partner.example")

    End Sub

#End Region

#End Region

End Class
End Namespace
