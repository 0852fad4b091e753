Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

#Region "## cmbValue3UrlResearch"
    Public Function UrlResearch_Interface_cmbValue3UrlResearch_Get() As String
        ' ## Aim: Get the ComboBox cmbValue3UrlResearch value
        Return GetModeCombo().Text.Trim()
    End Function
    Public Sub UrlResearch_Interface_cmbValue3UrlResearch_Clear()
        ' ## Aim: Clear the ComboBox cmbValue3UrlResearch items
        GetModeCombo().Items.Clear()
    End Sub
    Public Sub UrlResearch_Interface_cmbValue4UrlResearch_Fill(ByVal sValue As String)
        ' ## Aim: Fill the ComboBox cmbValue4UrlResearch
        LanguageSelector.Text = sValue
    End Sub
    Public Sub UrlResearch_Interface_cmbValue4UrlResearch_Add(ByVal sValue As String)
        ' ## Aim: Add a Item to the ComboBox cmbValue4UrlResearch
        LanguageSelector.Items.Add(sValue)
    End Sub
    Public Function UrlResearch_Interface_cmbValue4UrlResearch_Get() As String
        ' ## Aim: Get the ComboBox cmbValue4UrlResearch value
        Return LanguageSelector.Text.Trim()
    End Function
    Public Sub UrlResearch_Interface_cmbValue4UrlResearch_Clear()
        ' ## Aim: Clear the ComboBox cmbValue4UrlResearch items
        LanguageSelector.Items.Clear()
    End Sub

#End Region

#Region "## cmbListBy"

    Public Sub UrlResearch_Interface_cmbListBy_Fill(ByVal sValue As String)
        ' ## Aim: Fill the ComboBox cmbListBy
        LanguageComboBox.Text = sValue
    End Sub
    Public Sub UrlResearch_Interface_cmbListBy_Add(ByVal sValue As String)
        ' ## Aim: Add a Item to the ComboBox cmbListBy
        LanguageComboBox.Items.Add(sValue)
    End Sub
    Public Function UrlResearch_Interface_cmbListBy_Get() As String
        ' ## Aim: Get the ComboBox cmbListBy value
        Return LanguageComboBox.Text.Trim()
    End Function
    Public Sub UrlResearch_Interface_cmbListBy_Clear()
        ' ## Aim: Clear the ComboBox cmbListBy items
        LanguageComboBox.Items.Clear()
    End Sub
#End Region


#Region "## chkBase"
    Public Sub UrlResearch_Interface_chkBase_Fill(ByVal bValue As Boolean)
        ' ## Aim: Fill the CheckBox chkBase
        EnableOption.Checked = bValue
    End Sub
    Public Function UrlResearch_Interface_chkBase_Get() As Boolean
        ' ## Aim: Get the CheckBox chkBase value
        Return CBool(EnableOption.CheckState)
    End Function
#End Region


#Region "# lblGetUrlResearch_Note1"

    Public Sub GetUrls_Research_Interface_lblNote1GetUrlResearch_Fill(ByVal sValue As String)
        ' ## Aim: Fill the Note1 of the page GetUrl research
        GetFooterLabel3().Text = sValue
    End Sub

    Public Sub GetUrls_Research_Interface_lblNote2GetUrlResearch_Fill(ByVal sValue As String)
        ' ## Aim: Fill the Note2 of the page GetUrl research
        GetHeaderLabel().Text = sValue
    End Sub

    Public Sub GetUrls_Research_Interface_lblNote3GetUrlResearch_Fill(ByVal sValue As String)
        ' ## Aim: Fill the Note3 of the page GetUrl research
        GetTotalLabel2().Text = sValue
    End Sub

    Public Sub GetUrls_Research_Interface_lblNote4GetUrlResearch_Fill(ByVal sValue As String)
        ' ## Aim: Fill the Note4 of the page GetUrl research
        GetErrorLabel().Text = sValue
    End Sub

#End Region

    Private Sub HandleNoOpClick(ByVal sender As Object, ByVal e As EventArgs) Handles HintControl.Click

    End Sub

    Private Sub RunUrlResearchFillClick(ByVal sender As Object, ByVal e As EventArgs) Handles refreshCommandButton.Click
        UrlResearch_Process_Fill()
    End Sub

    Private Sub RunAllUrlResearchClick(ByVal sender As Object, ByVal e As EventArgs) Handles CancelButton.Click
        ' ## Aim: Launch the phase 1 - researchAll - Google
        UrlResearchAll_Process_Start()
        UrlResearch_Process_Fill()
    End Sub

    Public Sub UrlResearchAll_Process_Start()
        ' ## Aim: Process the researchAll - Google
        Dim iLine As Integer
        For iLine = 0 To ResultsGrid.Rows.Count - 2

            Db_Data_Execute("", "INSERT INTO UrlResearch (Keyword1, Url, Keyword3, Keyword2) SELECT " & UrlResearch_Scrape_Interface_chkAllResearch_Get() & ", " & "" & QuoteCellText(ResultsGrid.Rows(iLine).Cells("URL-Google").Value))

        Next
    End Sub


    Public Sub UrlResearchAll_Interface_chkAll_Fill(ByVal bValue As Boolean)
        ' ## Aim: Fill the CheckBox chkMain
        OptionCheckBox.Checked = bValue
    End Sub
    Public Function UrlResearchAll_Interface_chkAll_Get() As Boolean
        ' ## Aim: Get the CheckBox chkMain value
        Return CBool(OptionCheckBox.CheckState)
    End Function

    Public Sub UrlResearch_Scrape_Interface_chkAllResearch_Fill(ByVal bValue As Boolean)
        ' ## Aim: Fill the CheckBox chkAll
        AutoSaveOption.Checked = bValue
    End Sub
    Public Function UrlResearch_Scrape_Interface_chkAllResearch_Get() As Boolean
        ' ## Aim: Get the CheckBox chkAll value
        Return CBool(AutoSaveOption.CheckState)
    End Function


    Public Sub UrlResearch_Edit_Process_Initialize()

    End Sub

    Public Sub UrlResearch_Edit_Process_FillFromGrid()
        ' ## Aim: Fill End Edit Panel by the line DataGridView
        If IsNothing(ResultsGrid.CurrentRow.Cells("URL-Google").Value) = False And IsDBNull(ResultsGrid.CurrentRow.Cells("URL-Google").Value) = False Then
            UrlResearch_Interface_txtUrlUrlResearch_Fill(ResultsGrid.CurrentRow.Cells("URL-Google").Value)
        End If
        If IsDBNull(ResultsGrid.CurrentRow.Cells("alexa").Value) = False Then
            UrlResearch_Edit_Interface_txtAlexa_Fill(ResultsGrid.CurrentRow.Cells("alexa").Value)
        End If

    End Sub

    Public Sub UrlResearch_Edit_Process_Update(ByVal bMode As String)
        ' ## Aim: Update data with the END EDIT data panel
        Dim sKeyword1 As String
        Dim bEmpty As Boolean
        Dim sAlexa As String
        Dim sSql As String
        sKeyword1 = Trim(UrlResearch_Interface_txtUrlUrlResearch_Get())
        bEmpty = Len(UrlResearch_Edit_Interface_txtAlexa_Get()) = 0
        If bEmpty = True Then
            sAlexa = ""
        Else
            sAlexa = Replace(UrlResearch_Edit_Interface_txtAlexa_Get(), ",", "")
        End If
        sSql = Replace("", sKeyword1, "")
        If bMode = "" Then
            sSql = sSql & ""
        End If
        Db_Data_Execute("", sSql)
    End Sub

    Public Sub UrlResearch_Edit_Process_Delete()
        ' ## Aim: Delete the data and the GUI
        Dim iLine As Integer
        For iLine = 0 To ResultsGrid.Rows.Count - 1
            If ResultsGrid.Rows(iLine).Cells("checkColumn_Process").Value = True Then
                Db_Data_Execute("", "DELETE FROM UrlResearch WHERE UrlResearchID = " & ResultsGrid.Rows(iLine).Cells("UrlResearchID").Value)
            End If
        Next
    End Sub

    Public Sub UrlResearch_Edit_Process_Clear()
        ' ## Aim: Clear the End Edit Panel
        UrlResearch_Interface_txtUrlUrlResearch_Fill("")
        UrlResearch_Edit_Interface_txtAlexa_Fill("")
    End Sub

    Public Sub UrlResearch_Interface_txtUrlUrlResearch_Fill(ByVal sValue As String)
        ' ## Aim: Fill the textbox txtUrlUrlResearch
        GetNameTextBox2().Text = sValue
    End Sub
    Public Function UrlResearch_Interface_txtUrlUrlResearch_Get() As String
        ' ## Aim: Get the textbox txtUrlUrlResearch value
        Dim sText As String
        sText = GetNameTextBox2().Text
        Return sText
    End Function


    Public Sub UrlResearch_Edit_Interface_txtAlexa_Fill(ByVal sValue As String)
        ' ## Aim: Fill the textbox txtUrlWeightALexa
        GetKeyTextBox().Text = sValue
    End Sub
    Public Function UrlResearch_Edit_Interface_txtAlexa_Get() As String
        ' ## Aim: Get the textbox txtUrlWeightALexa value
        Dim sText As String
        sText = GetKeyTextBox().Text.Trim().Replace(",", "")

        Return sText
    End Function

End Class
End Namespace
