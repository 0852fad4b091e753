Namespace WindowsApplication1
Partial Class frmManager
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents actionButton As System.Windows.Forms.Button
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents resultsTab As System.Windows.Forms.TabPage
    Friend WithEvents urlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents urlLabel As System.Windows.Forms.Label
    Friend WithEvents SecondTab As System.Windows.Forms.TabPage
    Friend WithEvents urlTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents SecondNameLabel As System.Windows.Forms.Label
    Friend WithEvents commandLabel As System.Windows.Forms.Label
    Friend WithEvents categoryLabel As System.Windows.Forms.Label
    Friend WithEvents DetailLabel3 As System.Windows.Forms.Label
    Friend WithEvents CommitButton As System.Windows.Forms.Button
    Friend WithEvents HeaderLabel3 As System.Windows.Forms.Label
    Friend WithEvents DetailTabPage As System.Windows.Forms.TabPage
    Friend WithEvents GridView As System.Windows.Forms.DataGridView
    Friend WithEvents FilterCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SummaryLabel As System.Windows.Forms.Label
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents ListCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SearchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents ResultsGrid As System.Windows.Forms.DataGridView
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents SortCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents TabOutput As System.Windows.Forms.TabPage
    Friend WithEvents CopyButton As System.Windows.Forms.Button
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents PreviousButton As System.Windows.Forms.Button
    Friend WithEvents ExpandButton As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
        _state = New Global.Support.TextCodec.FormState
        _state.KeywordTypeId = -1
        _state.UrlTypeId = -1
        _state.BookmarkCountryId = -1
        _state.CountryId = -1
        _state.SearchKeywordIndex = -1
        _state.SearchEngineIndex = -1
        _state.SearchPageIndex = -1
        _state.AlexaRowIndex = -1
        _state.ReportValueColumn = -1
        _state.ReportNoteColumn = -1
        _state.ReportIndexColumn = -1
        _state.ReportFirstLine = -1
        _state.UrlTable = New DataTable
        _state.KeywordTable = New DataTable
        _state.CacheTags = New String(2) {}
        command = New Mono.Data.Sqlite.SqliteCommand
        command.Connection = Global.Support.Database.Connection
        SelectCommand = New Mono.Data.Sqlite.SqliteCommand
        SelectAdapter = New Mono.Data.Sqlite.SqliteDataAdapter
        countryTable = New DataTable
        categoryTable = New DataTable
        ResearchTable = New DataTable
        ExcludeTable = New DataTable
        ReportTable = New DataTable
        ReportResultTable = New DataTable
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.SecondTab = New System.Windows.Forms.TabPage()
        Me.DetailTabPage = New System.Windows.Forms.TabPage()
        Me.resultsTab = New System.Windows.Forms.TabPage()
        Me.DetailsTab = New System.Windows.Forms.TabPage()
        Me.TabOutput = New System.Windows.Forms.TabPage()
        Me.OptionsTab = New System.Windows.Forms.TabPage()
        Me.CategoryComboBox = New System.Windows.Forms.ComboBox()
        Me.FilterComboBox2 = New System.Windows.Forms.ComboBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SourceComboBox = New System.Windows.Forms.ComboBox()
        Me.SortComboBox = New System.Windows.Forms.ComboBox()
        Me.EditButton = New System.Windows.Forms.Button()
        Me.PreviousButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.DetailLabel3 = New System.Windows.Forms.Label()
        Me.enabledCheckBox = New System.Windows.Forms.CheckBox()
        Me.TotalLabel = New System.Windows.Forms.Label()
        Me.CommitButton = New System.Windows.Forms.Button()
        Me.SecondaryButton = New System.Windows.Forms.Button()
        Me.valueComboBox = New System.Windows.Forms.ComboBox()
        Me.ReportFormatCombo = New System.Windows.Forms.ComboBox()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.categoryLabel = New System.Windows.Forms.Label()
        Me.commandLabel = New System.Windows.Forms.Label()
        Me.SecondNameLabel = New System.Windows.Forms.Label()
        Me.HeaderLabel3 = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ModeComboBox = New System.Windows.Forms.ComboBox()
        Me.TargetComboBox = New System.Windows.Forms.ComboBox()
        Me.GroupComboBox2 = New System.Windows.Forms.ComboBox()
        Me.SubmitButton = New System.Windows.Forms.Button()
        Me.ActiveCheckBox = New System.Windows.Forms.CheckBox()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.SearchTextBox = New System.Windows.Forms.TextBox()
        Me.FilterCombo = New System.Windows.Forms.ComboBox()
        Me.ExportComboBox = New System.Windows.Forms.ComboBox()
        Me.actionButton = New System.Windows.Forms.Button()
        Me.ValueLabel = New System.Windows.Forms.Label()
        Me.TypeComboBox = New System.Windows.Forms.ComboBox()
        Me.KeywordComboBox = New System.Windows.Forms.ComboBox()
        Me.DetailLabel2 = New System.Windows.Forms.Label()
        Me.PrintButton = New System.Windows.Forms.Button()
        Me.ConfirmButton = New System.Windows.Forms.Button()
        Me.CategoryComboBox3 = New System.Windows.Forms.ComboBox()
        Me.NoteLabel2 = New System.Windows.Forms.Label()
        Me.ConfirmButton2 = New System.Windows.Forms.Button()
        Me.urlLabel2 = New System.Windows.Forms.Label()
        Me.commandLabel3 = New System.Windows.Forms.Label()
        Me.DetailCombo = New System.Windows.Forms.ComboBox()
        Me.SummaryLabel = New System.Windows.Forms.Label()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.ReportCombo = New System.Windows.Forms.ComboBox()
        Me.FilterBox = New System.Windows.Forms.ComboBox()
        Me.GridView = New System.Windows.Forms.DataGridView()
        Me.DetailBrowser = New System.Windows.Forms.WebBrowser()
        Me.RegionComboBox = New System.Windows.Forms.ComboBox()
        Me.SourceSelector = New System.Windows.Forms.ComboBox()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.fillButton = New System.Windows.Forms.Button()
        Me.commandLabel2 = New System.Windows.Forms.Label()
        Me.OptionCheckBox = New System.Windows.Forms.CheckBox()
        Me.urlTextBox = New System.Windows.Forms.TextBox()
        Me.urlTextBox2 = New System.Windows.Forms.TextBox()
        Me.urlLabel = New System.Windows.Forms.Label()
        Me.ListComboBox = New System.Windows.Forms.ComboBox()
        Me.ThemeSelector = New System.Windows.Forms.ComboBox()
        Me.FilterSelector = New System.Windows.Forms.ComboBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.StatusLabelValue = New System.Windows.Forms.Label()
        Me.ModeSelector = New System.Windows.Forms.ComboBox()
        Me.ListCombo = New System.Windows.Forms.ComboBox()
        Me.LogLabel = New System.Windows.Forms.Label()
        Me.ApplyButton3 = New System.Windows.Forms.Button()
        Me.PreviewSelector = New System.Windows.Forms.ComboBox()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.enabledCheckBox2 = New System.Windows.Forms.CheckBox()
        Me.commandComboBox = New System.Windows.Forms.ComboBox()
        Me.PreviewSourceCombo = New System.Windows.Forms.ComboBox()
        Me.ResultsGrid = New System.Windows.Forms.DataGridView()
        Me.DocumentBrowser = New System.Windows.Forms.WebBrowser()
        Me.FilterCombo2 = New System.Windows.Forms.ComboBox()
        Me.RunButton = New System.Windows.Forms.Button()
        Me.TargetCombo = New System.Windows.Forms.ComboBox()
        Me.SourceCombo = New System.Windows.Forms.ComboBox()
        Me.ModeCombo = New System.Windows.Forms.ComboBox()
        Me.LanguageSelector = New System.Windows.Forms.ComboBox()
        Me.LanguageComboBox = New System.Windows.Forms.ComboBox()
        Me.EnableOption = New System.Windows.Forms.CheckBox()
        Me.AutoSaveOption = New System.Windows.Forms.CheckBox()
        Me.EnabledCheck = New System.Windows.Forms.CheckBox()
        Me.FooterLabel3 = New System.Windows.Forms.Label()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.TotalLabel2 = New System.Windows.Forms.Label()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.TitleLabel2 = New System.Windows.Forms.Label()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.NameTextBox2 = New System.Windows.Forms.TextBox()
        Me.KeyTextBox = New System.Windows.Forms.TextBox()
        Me.RegionSelector = New System.Windows.Forms.ComboBox()
        Me.ApplyButton2 = New System.Windows.Forms.Button()
        Me.RegionComboBox2 = New System.Windows.Forms.ComboBox()
        Me.TitleCaption = New System.Windows.Forms.Label()
        Me.DescriptionCaption = New System.Windows.Forms.Label()
        Me.AbortButton = New System.Windows.Forms.Button()
        Me.refreshCommandButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.HintControl = New System.Windows.Forms.Button()
        Me.enabledCheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CountCaption = New System.Windows.Forms.Label()
        Me.HintCaption = New System.Windows.Forms.Label()
        Me.MainTabControl = New System.Windows.Forms.TabControl()
        Me.DetailsTab2 = New System.Windows.Forms.TabPage()
        Me.Browser = New System.Windows.Forms.WebBrowser()
        Me.DetailTab = New System.Windows.Forms.TabPage()
        Me.previewWebBrowser = New System.Windows.Forms.WebBrowser()
        Me.ItemComboBox = New System.Windows.Forms.ComboBox()
        Me.SortCombo = New System.Windows.Forms.ComboBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CopyButton = New System.Windows.Forms.Button()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.StatusLabel2 = New System.Windows.Forms.Label()
        Me.EnableCheckBox = New System.Windows.Forms.CheckBox()
        Me.ImportLabel = New System.Windows.Forms.Label()
        Me.ImportCombo = New System.Windows.Forms.ComboBox()
        Me.ValueTextBox = New System.Windows.Forms.TextBox()
        Me.SearchTextBox2 = New System.Windows.Forms.TextBox()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.SaveButton2 = New System.Windows.Forms.Button()
        Me.SortCombo2 = New System.Windows.Forms.ComboBox()
        Me.GroupCombo = New System.Windows.Forms.ComboBox()
        Me.ExpandButton = New System.Windows.Forms.Button()
        Me.BookmarkCheckBox = New System.Windows.Forms.CheckBox()
        Me.FooterLabel2 = New System.Windows.Forms.Label()
        Me.SettingOption1Combo = New System.Windows.Forms.ComboBox()
        Me.SubtitleLabel = New System.Windows.Forms.Label()
        Me.GroupComboBox = New System.Windows.Forms.ComboBox()
        Me.DetailLabel = New System.Windows.Forms.Label()
        Me.FilterComboBox = New System.Windows.Forms.ComboBox()
        Me.HeaderLabel2 = New System.Windows.Forms.Label()
        Me.CategoryComboBox2 = New System.Windows.Forms.ComboBox()
        Me.CurrentCategoryLabel = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.ActiveCheckBox2 = New System.Windows.Forms.CheckBox()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.refreshButton = New System.Windows.Forms.Button()
        Me.ProcessLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.ResearchLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.SettingsLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.EntryGrid = New System.Windows.Forms.DataGridView()
        Me.gboLink_LazyTagger = New System.Windows.Forms.GroupBox()
        Me.mainTabPages = New System.Windows.Forms.TabControl()
        Me.DetailsPage = New System.Windows.Forms.TabPage()
        Me.PreviewBrowser = New System.Windows.Forms.WebBrowser()
        Me.FileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.ImportFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.RefreshTimer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.GridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EntryGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.MainTabs.Location = New System.Drawing.Point(0, 0)
        Me.MainTabs.Name = "MainTabs"
        Me.MainTabs.Size = New System.Drawing.Size(984, 661)
        Me.Controls.Add(Me.MainTabs)
        Me.SecondTab.Name = "SecondTab"
        Me.SecondTab.Text = "Countries and categories"
        Me.MainTabs.Controls.Add(Me.SecondTab)
        Me.CategoryComboBox.Location = New System.Drawing.Point(8, 8)
        Me.CategoryComboBox.Name = "CategoryComboBox"
        Me.CategoryComboBox.Size = New System.Drawing.Size(150, 21)
        Me.SecondTab.Controls.Add(Me.CategoryComboBox)
        Me.FilterComboBox2.Location = New System.Drawing.Point(168, 8)
        Me.FilterComboBox2.Name = "FilterComboBox2"
        Me.FilterComboBox2.Size = New System.Drawing.Size(150, 21)
        Me.SecondTab.Controls.Add(Me.FilterComboBox2)
        Me.CloseButton.Location = New System.Drawing.Point(328, 8)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Text = "Run"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.SecondTab.Controls.Add(Me.CloseButton)
        Me.SourceComboBox.Location = New System.Drawing.Point(488, 8)
        Me.SourceComboBox.Name = "SourceComboBox"
        Me.SourceComboBox.Size = New System.Drawing.Size(150, 21)
        Me.SecondTab.Controls.Add(Me.SourceComboBox)
        Me.SortComboBox.Location = New System.Drawing.Point(648, 8)
        Me.SortComboBox.Name = "SortComboBox"
        Me.SortComboBox.Size = New System.Drawing.Size(150, 21)
        Me.SecondTab.Controls.Add(Me.SortComboBox)
        Me.EditButton.Location = New System.Drawing.Point(808, 8)
        Me.EditButton.Name = "EditButton"
        Me.EditButton.Text = "Run"
        Me.EditButton.Size = New System.Drawing.Size(75, 23)
        Me.SecondTab.Controls.Add(Me.EditButton)
        Me.PreviousButton.Location = New System.Drawing.Point(8, 36)
        Me.PreviousButton.Name = "PreviousButton"
        Me.PreviousButton.Text = "Previous"
        Me.PreviousButton.Size = New System.Drawing.Size(75, 23)
        Me.SecondTab.Controls.Add(Me.PreviousButton)
        Me.NextButton.Location = New System.Drawing.Point(168, 36)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Text = "Next"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.SecondTab.Controls.Add(Me.NextButton)
        Me.DetailLabel3.Location = New System.Drawing.Point(328, 36)
        Me.DetailLabel3.Name = "DetailLabel3"
        Me.DetailLabel3.Size = New System.Drawing.Size(150, 21)
        Me.SecondTab.Controls.Add(Me.DetailLabel3)
        Me.enabledCheckBox.Location = New System.Drawing.Point(488, 36)
        Me.enabledCheckBox.Name = "enabledCheckBox"
        Me.enabledCheckBox.Size = New System.Drawing.Size(150, 21)
        Me.SecondTab.Controls.Add(Me.enabledCheckBox)
        Me.TotalLabel.Location = New System.Drawing.Point(648, 36)
        Me.TotalLabel.Name = "TotalLabel"
        Me.TotalLabel.Size = New System.Drawing.Size(150, 21)
        Me.SecondTab.Controls.Add(Me.TotalLabel)
        Me.CommitButton.Location = New System.Drawing.Point(808, 36)
        Me.CommitButton.Name = "CommitButton"
        Me.CommitButton.Text = "Set Bookmark"
        Me.CommitButton.Size = New System.Drawing.Size(75, 23)
        Me.SecondTab.Controls.Add(Me.CommitButton)
        Me.SecondaryButton.Location = New System.Drawing.Point(8, 64)
        Me.SecondaryButton.Name = "SecondaryButton"
        Me.SecondaryButton.Text = "Go to Bookmark"
        Me.SecondaryButton.Size = New System.Drawing.Size(75, 23)
        Me.SecondTab.Controls.Add(Me.SecondaryButton)
        Me.valueComboBox.Location = New System.Drawing.Point(168, 64)
        Me.valueComboBox.Name = "valueComboBox"
        Me.valueComboBox.Size = New System.Drawing.Size(150, 21)
        Me.SecondTab.Controls.Add(Me.valueComboBox)
        Me.ReportFormatCombo.Location = New System.Drawing.Point(328, 64)
        Me.ReportFormatCombo.Name = "ReportFormatCombo"
        Me.ReportFormatCombo.Size = New System.Drawing.Size(150, 21)
        Me.SecondTab.Controls.Add(Me.ReportFormatCombo)
        Me.lblCategory.Location = New System.Drawing.Point(488, 64)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(150, 21)
        Me.SecondTab.Controls.Add(Me.lblCategory)
        Me.categoryLabel.Location = New System.Drawing.Point(648, 64)
        Me.categoryLabel.Name = "categoryLabel"
        Me.categoryLabel.Size = New System.Drawing.Size(150, 21)
        Me.SecondTab.Controls.Add(Me.categoryLabel)
        Me.commandLabel.Location = New System.Drawing.Point(808, 64)
        Me.commandLabel.Name = "commandLabel"
        Me.commandLabel.Size = New System.Drawing.Size(150, 21)
        Me.SecondTab.Controls.Add(Me.commandLabel)
        Me.SecondNameLabel.Location = New System.Drawing.Point(8, 92)
        Me.SecondNameLabel.Name = "SecondNameLabel"
        Me.SecondNameLabel.Size = New System.Drawing.Size(150, 21)
        Me.SecondTab.Controls.Add(Me.SecondNameLabel)
        Me.HeaderLabel3.Location = New System.Drawing.Point(168, 92)
        Me.HeaderLabel3.Name = "HeaderLabel3"
        Me.HeaderLabel3.Size = New System.Drawing.Size(150, 21)
        Me.SecondTab.Controls.Add(Me.HeaderLabel3)
        Me.TitleLabel.Location = New System.Drawing.Point(328, 92)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(150, 21)
        Me.SecondTab.Controls.Add(Me.TitleLabel)
        Me.ModeComboBox.Location = New System.Drawing.Point(488, 92)
        Me.ModeComboBox.Name = "ModeComboBox"
        Me.ModeComboBox.Size = New System.Drawing.Size(150, 21)
        Me.SecondTab.Controls.Add(Me.ModeComboBox)
        Me.DetailTabPage.Name = "DetailTabPage"
        Me.DetailTabPage.Text = "Keywords"
        Me.MainTabs.Controls.Add(Me.DetailTabPage)
        Me.TargetComboBox.Location = New System.Drawing.Point(8, 8)
        Me.TargetComboBox.Name = "TargetComboBox"
        Me.TargetComboBox.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.TargetComboBox)
        Me.GroupComboBox2.Location = New System.Drawing.Point(168, 8)
        Me.GroupComboBox2.Name = "GroupComboBox2"
        Me.GroupComboBox2.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.GroupComboBox2)
        Me.SubmitButton.Location = New System.Drawing.Point(328, 8)
        Me.SubmitButton.Name = "SubmitButton"
        Me.SubmitButton.Text = "Run"
        Me.SubmitButton.Size = New System.Drawing.Size(75, 23)
        Me.DetailTabPage.Controls.Add(Me.SubmitButton)
        Me.ActiveCheckBox.Location = New System.Drawing.Point(488, 8)
        Me.ActiveCheckBox.Name = "ActiveCheckBox"
        Me.ActiveCheckBox.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.ActiveCheckBox)
        Me.NameTextBox.Location = New System.Drawing.Point(648, 8)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.NameTextBox)
        Me.SearchTextBox.Location = New System.Drawing.Point(808, 8)
        Me.SearchTextBox.Name = "SearchTextBox"
        Me.SearchTextBox.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.SearchTextBox)
        Me.FilterCombo.Location = New System.Drawing.Point(8, 36)
        Me.FilterCombo.Name = "FilterCombo"
        Me.FilterCombo.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.FilterCombo)
        Me.ExportComboBox.Location = New System.Drawing.Point(168, 36)
        Me.ExportComboBox.Name = "ExportComboBox"
        Me.ExportComboBox.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.ExportComboBox)
        Me.actionButton.Location = New System.Drawing.Point(328, 36)
        Me.actionButton.Name = "actionButton"
        Me.actionButton.Text = "Run"
        Me.actionButton.Size = New System.Drawing.Size(75, 23)
        Me.DetailTabPage.Controls.Add(Me.actionButton)
        Me.ValueLabel.Location = New System.Drawing.Point(488, 36)
        Me.ValueLabel.Name = "ValueLabel"
        Me.ValueLabel.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.ValueLabel)
        Me.TypeComboBox.Location = New System.Drawing.Point(648, 36)
        Me.TypeComboBox.Name = "TypeComboBox"
        Me.TypeComboBox.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.TypeComboBox)
        Me.KeywordComboBox.Location = New System.Drawing.Point(808, 36)
        Me.KeywordComboBox.Name = "KeywordComboBox"
        Me.KeywordComboBox.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.KeywordComboBox)
        Me.DetailLabel2.Location = New System.Drawing.Point(8, 64)
        Me.DetailLabel2.Name = "DetailLabel2"
        Me.DetailLabel2.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.DetailLabel2)
        Me.PrintButton.Location = New System.Drawing.Point(168, 64)
        Me.PrintButton.Name = "PrintButton"
        Me.PrintButton.Text = "Columns"
        Me.PrintButton.Size = New System.Drawing.Size(75, 23)
        Me.DetailTabPage.Controls.Add(Me.PrintButton)
        Me.ConfirmButton.Location = New System.Drawing.Point(328, 64)
        Me.ConfirmButton.Name = "ConfirmButton"
        Me.ConfirmButton.Text = "Run"
        Me.ConfirmButton.Size = New System.Drawing.Size(75, 23)
        Me.DetailTabPage.Controls.Add(Me.ConfirmButton)
        Me.CategoryComboBox3.Location = New System.Drawing.Point(488, 64)
        Me.CategoryComboBox3.Name = "CategoryComboBox3"
        Me.CategoryComboBox3.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.CategoryComboBox3)
        Me.NoteLabel2.Location = New System.Drawing.Point(648, 64)
        Me.NoteLabel2.Name = "NoteLabel2"
        Me.NoteLabel2.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.NoteLabel2)
        Me.ConfirmButton2.Location = New System.Drawing.Point(808, 64)
        Me.ConfirmButton2.Name = "ConfirmButton2"
        Me.ConfirmButton2.Text = "Run"
        Me.ConfirmButton2.Size = New System.Drawing.Size(75, 23)
        Me.DetailTabPage.Controls.Add(Me.ConfirmButton2)
        Me.urlLabel2.Location = New System.Drawing.Point(8, 92)
        Me.urlLabel2.Name = "urlLabel2"
        Me.urlLabel2.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.urlLabel2)
        Me.commandLabel3.Location = New System.Drawing.Point(168, 92)
        Me.commandLabel3.Name = "commandLabel3"
        Me.commandLabel3.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.commandLabel3)
        Me.DetailCombo.Location = New System.Drawing.Point(328, 92)
        Me.DetailCombo.Name = "DetailCombo"
        Me.DetailCombo.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.DetailCombo)
        Me.SummaryLabel.Location = New System.Drawing.Point(488, 92)
        Me.SummaryLabel.Name = "SummaryLabel"
        Me.SummaryLabel.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.SummaryLabel)
        Me.FooterLabel.Location = New System.Drawing.Point(648, 92)
        Me.FooterLabel.Name = "FooterLabel"
        Me.FooterLabel.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.FooterLabel)
        Me.NoteLabel.Location = New System.Drawing.Point(808, 92)
        Me.NoteLabel.Name = "NoteLabel"
        Me.NoteLabel.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.NoteLabel)
        Me.ReportCombo.Location = New System.Drawing.Point(8, 120)
        Me.ReportCombo.Name = "ReportCombo"
        Me.ReportCombo.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.ReportCombo)
        Me.FilterBox.Location = New System.Drawing.Point(168, 120)
        Me.FilterBox.Name = "FilterBox"
        Me.FilterBox.Size = New System.Drawing.Size(150, 21)
        Me.DetailTabPage.Controls.Add(Me.FilterBox)
        Me.GridView.Location = New System.Drawing.Point(8, 148)
        Me.GridView.Name = "GridView"
        Me.GridView.Size = New System.Drawing.Size(952, 233)
        Me.DetailTabPage.Controls.Add(Me.GridView)
        Me.GridView.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn() With {.Name = "CheckColumn"})
        Me.GridView.Columns.Add("Keyword Id", "")
        Me.GridView.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn() With {.Name = "Selected"})
        Me.DetailBrowser.Location = New System.Drawing.Point(8, 389)
        Me.DetailBrowser.Name = "DetailBrowser"
        Me.DetailBrowser.Size = New System.Drawing.Size(952, 233)
        Me.DetailTabPage.Controls.Add(Me.DetailBrowser)
        Me.resultsTab.Name = "resultsTab"
        Me.resultsTab.Text = "URLs"
        Me.MainTabs.Controls.Add(Me.resultsTab)
        Me.RegionComboBox.Location = New System.Drawing.Point(8, 8)
        Me.RegionComboBox.Name = "RegionComboBox"
        Me.RegionComboBox.Size = New System.Drawing.Size(150, 21)
        Me.resultsTab.Controls.Add(Me.RegionComboBox)
        Me.SourceSelector.Location = New System.Drawing.Point(168, 8)
        Me.SourceSelector.Name = "SourceSelector"
        Me.SourceSelector.Size = New System.Drawing.Size(150, 21)
        Me.resultsTab.Controls.Add(Me.SourceSelector)
        Me.AddButton.Location = New System.Drawing.Point(328, 8)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Text = "Run"
        Me.AddButton.Size = New System.Drawing.Size(75, 23)
        Me.resultsTab.Controls.Add(Me.AddButton)
        Me.fillButton.Location = New System.Drawing.Point(488, 8)
        Me.fillButton.Name = "fillButton"
        Me.fillButton.Text = "Refresh"
        Me.fillButton.Size = New System.Drawing.Size(75, 23)
        Me.resultsTab.Controls.Add(Me.fillButton)
        Me.commandLabel2.Location = New System.Drawing.Point(648, 8)
        Me.commandLabel2.Name = "commandLabel2"
        Me.commandLabel2.Size = New System.Drawing.Size(150, 21)
        Me.resultsTab.Controls.Add(Me.commandLabel2)
        Me.OptionCheckBox.Location = New System.Drawing.Point(808, 8)
        Me.OptionCheckBox.Name = "OptionCheckBox"
        Me.OptionCheckBox.Size = New System.Drawing.Size(150, 21)
        Me.resultsTab.Controls.Add(Me.OptionCheckBox)
        Me.urlTextBox.Location = New System.Drawing.Point(8, 36)
        Me.urlTextBox.Name = "urlTextBox"
        Me.urlTextBox.Size = New System.Drawing.Size(150, 21)
        Me.resultsTab.Controls.Add(Me.urlTextBox)
        Me.urlTextBox2.Location = New System.Drawing.Point(168, 36)
        Me.urlTextBox2.Name = "urlTextBox2"
        Me.urlTextBox2.Size = New System.Drawing.Size(150, 21)
        Me.resultsTab.Controls.Add(Me.urlTextBox2)
        Me.urlLabel.Location = New System.Drawing.Point(328, 36)
        Me.urlLabel.Name = "urlLabel"
        Me.urlLabel.Size = New System.Drawing.Size(150, 21)
        Me.resultsTab.Controls.Add(Me.urlLabel)
        Me.ListComboBox.Location = New System.Drawing.Point(488, 36)
        Me.ListComboBox.Name = "ListComboBox"
        Me.ListComboBox.Size = New System.Drawing.Size(150, 21)
        Me.resultsTab.Controls.Add(Me.ListComboBox)
        Me.ThemeSelector.Location = New System.Drawing.Point(648, 36)
        Me.ThemeSelector.Name = "ThemeSelector"
        Me.ThemeSelector.Size = New System.Drawing.Size(150, 21)
        Me.resultsTab.Controls.Add(Me.ThemeSelector)
        Me.FilterSelector.Location = New System.Drawing.Point(808, 36)
        Me.FilterSelector.Name = "FilterSelector"
        Me.FilterSelector.Size = New System.Drawing.Size(150, 21)
        Me.resultsTab.Controls.Add(Me.FilterSelector)
        Me.OkButton.Location = New System.Drawing.Point(8, 64)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Text = "Run"
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.resultsTab.Controls.Add(Me.OkButton)
        Me.StatusLabelValue.Location = New System.Drawing.Point(168, 64)
        Me.StatusLabelValue.Name = "StatusLabelValue"
        Me.StatusLabelValue.Size = New System.Drawing.Size(150, 21)
        Me.resultsTab.Controls.Add(Me.StatusLabelValue)
        Me.ModeSelector.Location = New System.Drawing.Point(328, 64)
        Me.ModeSelector.Name = "ModeSelector"
        Me.ModeSelector.Size = New System.Drawing.Size(150, 21)
        Me.resultsTab.Controls.Add(Me.ModeSelector)
        Me.ListCombo.Location = New System.Drawing.Point(488, 64)
        Me.ListCombo.Name = "ListCombo"
        Me.ListCombo.Size = New System.Drawing.Size(150, 21)
        Me.resultsTab.Controls.Add(Me.ListCombo)
        Me.LogLabel.Location = New System.Drawing.Point(648, 64)
        Me.LogLabel.Name = "LogLabel"
        Me.LogLabel.Size = New System.Drawing.Size(150, 21)
        Me.resultsTab.Controls.Add(Me.LogLabel)
        Me.ApplyButton3.Location = New System.Drawing.Point(808, 64)
        Me.ApplyButton3.Name = "ApplyButton3"
        Me.ApplyButton3.Text = "Run"
        Me.ApplyButton3.Size = New System.Drawing.Size(75, 23)
        Me.resultsTab.Controls.Add(Me.ApplyButton3)
        Me.PreviewSelector.Location = New System.Drawing.Point(8, 92)
        Me.PreviewSelector.Name = "PreviewSelector"
        Me.PreviewSelector.Size = New System.Drawing.Size(150, 21)
        Me.resultsTab.Controls.Add(Me.PreviewSelector)
        Me.DeleteButton.Location = New System.Drawing.Point(168, 92)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Text = "Run"
        Me.DeleteButton.Size = New System.Drawing.Size(75, 23)
        Me.resultsTab.Controls.Add(Me.DeleteButton)
        Me.enabledCheckBox2.Location = New System.Drawing.Point(328, 92)
        Me.enabledCheckBox2.Name = "enabledCheckBox2"
        Me.enabledCheckBox2.Size = New System.Drawing.Size(150, 21)
        Me.resultsTab.Controls.Add(Me.enabledCheckBox2)
        Me.commandComboBox.Location = New System.Drawing.Point(488, 92)
        Me.commandComboBox.Name = "commandComboBox"
        Me.commandComboBox.Size = New System.Drawing.Size(150, 21)
        Me.resultsTab.Controls.Add(Me.commandComboBox)
        Me.PreviewSourceCombo.Location = New System.Drawing.Point(648, 92)
        Me.PreviewSourceCombo.Name = "PreviewSourceCombo"
        Me.PreviewSourceCombo.Size = New System.Drawing.Size(150, 21)
        Me.resultsTab.Controls.Add(Me.PreviewSourceCombo)
        Me.ResultsGrid.Location = New System.Drawing.Point(8, 120)
        Me.ResultsGrid.Name = "ResultsGrid"
        Me.ResultsGrid.Size = New System.Drawing.Size(952, 247)
        Me.resultsTab.Controls.Add(Me.ResultsGrid)
        Me.ResultsGrid.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn() With {.Name = "Run"})
        Me.ResultsGrid.Columns.Add("URL", "")
        Me.ResultsGrid.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn() With {.Name = "Selected"})
        Me.ResultsGrid.Columns.Add("URL_ID", "")
        Me.ResultsGrid.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn() With {.Name = "CheckBoxColumn"})
        Me.ResultsGrid.Columns.Add("CmbValue3Column", "")
        Me.ResultsGrid.Columns.Add("Id1Column", "")
        Me.ResultsGrid.Columns.Add("IdColumn", "")
        Me.ResultsGrid.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn() With {.Name = "DgvDataCol_Select"})
        Me.ResultsGrid.Columns.Add("DgvDataCol_url_url", "")
        Me.ResultsGrid.Columns.Add("URL-Google", "")
        Me.ResultsGrid.Columns.Add("UrlResearchID", "")
        Me.ResultsGrid.Columns.Add("alexa", "")
        Me.ResultsGrid.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn() With {.Name = "checkColumn_Process"})
        Me.ResultsGrid.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn() With {.Name = "UrlResearchOthersCheck"})
        Me.ResultsGrid.Columns.Add("UrlResearchOthersId", "")
        Me.ResultsGrid.Columns.Add("UrlResearchOthersUrl", "")
        Me.ResultsGrid.Columns.Add("RowLetter", "")
        Me.ResultsGrid.Columns.Add("#", "")
        Me.ResultsGrid.Columns.Add("Category", "")
        Me.ResultsGrid.Columns.Add("Url", "")
        Me.ResultsGrid.Columns.Add("UrlHasFiles", "")
        Me.ResultsGrid.Columns.Add("UrlIsFound", "")
        Me.ResultsGrid.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn() With {.Name = "UrlIsValid"})
        Me.ResultsGrid.Columns.Add("UrlToLoad", "")
        Me.ResultsGrid.Columns.Add("Keywords", "")
        Me.ResultsGrid.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn() With {.Name = "chkFetchResults"})
        Me.DocumentBrowser.Location = New System.Drawing.Point(8, 375)
        Me.DocumentBrowser.Name = "DocumentBrowser"
        Me.DocumentBrowser.Size = New System.Drawing.Size(952, 247)
        Me.resultsTab.Controls.Add(Me.DocumentBrowser)
        Me.DetailsTab.Name = "DetailsTab"
        Me.DetailsTab.Text = "URL research"
        Me.MainTabs.Controls.Add(Me.DetailsTab)
        Me.FilterCombo2.Location = New System.Drawing.Point(8, 8)
        Me.FilterCombo2.Name = "FilterCombo2"
        Me.FilterCombo2.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.FilterCombo2)
        Me.RunButton.Location = New System.Drawing.Point(168, 8)
        Me.RunButton.Name = "RunButton"
        Me.RunButton.Text = "Run"
        Me.RunButton.Size = New System.Drawing.Size(75, 23)
        Me.DetailsTab.Controls.Add(Me.RunButton)
        Me.TargetCombo.Location = New System.Drawing.Point(328, 8)
        Me.TargetCombo.Name = "TargetCombo"
        Me.TargetCombo.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.TargetCombo)
        Me.SourceCombo.Location = New System.Drawing.Point(488, 8)
        Me.SourceCombo.Name = "SourceCombo"
        Me.SourceCombo.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.SourceCombo)
        Me.ModeCombo.Location = New System.Drawing.Point(648, 8)
        Me.ModeCombo.Name = "ModeCombo"
        Me.ModeCombo.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.ModeCombo)
        Me.LanguageSelector.Location = New System.Drawing.Point(808, 8)
        Me.LanguageSelector.Name = "LanguageSelector"
        Me.LanguageSelector.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.LanguageSelector)
        Me.LanguageComboBox.Location = New System.Drawing.Point(8, 36)
        Me.LanguageComboBox.Name = "LanguageComboBox"
        Me.LanguageComboBox.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.LanguageComboBox)
        Me.EnableOption.Location = New System.Drawing.Point(168, 36)
        Me.EnableOption.Name = "EnableOption"
        Me.EnableOption.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.EnableOption)
        Me.AutoSaveOption.Location = New System.Drawing.Point(328, 36)
        Me.AutoSaveOption.Name = "AutoSaveOption"
        Me.AutoSaveOption.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.AutoSaveOption)
        Me.EnabledCheck.Location = New System.Drawing.Point(488, 36)
        Me.EnabledCheck.Name = "EnabledCheck"
        Me.EnabledCheck.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.EnabledCheck)
        Me.FooterLabel3.Location = New System.Drawing.Point(648, 36)
        Me.FooterLabel3.Name = "FooterLabel3"
        Me.FooterLabel3.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.FooterLabel3)
        Me.HeaderLabel.Location = New System.Drawing.Point(808, 36)
        Me.HeaderLabel.Name = "HeaderLabel"
        Me.HeaderLabel.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.HeaderLabel)
        Me.TotalLabel2.Location = New System.Drawing.Point(8, 64)
        Me.TotalLabel2.Name = "TotalLabel2"
        Me.TotalLabel2.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.TotalLabel2)
        Me.ErrorLabel.Location = New System.Drawing.Point(168, 64)
        Me.ErrorLabel.Name = "ErrorLabel"
        Me.ErrorLabel.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.ErrorLabel)
        Me.TitleLabel2.Location = New System.Drawing.Point(328, 64)
        Me.TitleLabel2.Name = "TitleLabel2"
        Me.TitleLabel2.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.TitleLabel2)
        Me.InfoLabel.Location = New System.Drawing.Point(488, 64)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.InfoLabel)
        Me.NameTextBox2.Location = New System.Drawing.Point(648, 64)
        Me.NameTextBox2.Name = "NameTextBox2"
        Me.NameTextBox2.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.NameTextBox2)
        Me.KeyTextBox.Location = New System.Drawing.Point(808, 64)
        Me.KeyTextBox.Name = "KeyTextBox"
        Me.KeyTextBox.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.KeyTextBox)
        Me.RegionSelector.Location = New System.Drawing.Point(8, 92)
        Me.RegionSelector.Name = "RegionSelector"
        Me.RegionSelector.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.RegionSelector)
        Me.ApplyButton2.Location = New System.Drawing.Point(168, 92)
        Me.ApplyButton2.Name = "ApplyButton2"
        Me.ApplyButton2.Text = "Run"
        Me.ApplyButton2.Size = New System.Drawing.Size(75, 23)
        Me.DetailsTab.Controls.Add(Me.ApplyButton2)
        Me.RegionComboBox2.Location = New System.Drawing.Point(328, 92)
        Me.RegionComboBox2.Name = "RegionComboBox2"
        Me.RegionComboBox2.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.RegionComboBox2)
        Me.TitleCaption.Location = New System.Drawing.Point(488, 92)
        Me.TitleCaption.Name = "TitleCaption"
        Me.TitleCaption.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.TitleCaption)
        Me.DescriptionCaption.Location = New System.Drawing.Point(648, 92)
        Me.DescriptionCaption.Name = "DescriptionCaption"
        Me.DescriptionCaption.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.DescriptionCaption)
        Me.AbortButton.Location = New System.Drawing.Point(808, 92)
        Me.AbortButton.Name = "AbortButton"
        Me.AbortButton.Text = "Go"
        Me.AbortButton.Size = New System.Drawing.Size(75, 23)
        Me.DetailsTab.Controls.Add(Me.AbortButton)
        Me.refreshCommandButton.Location = New System.Drawing.Point(8, 120)
        Me.refreshCommandButton.Name = "refreshCommandButton"
        Me.refreshCommandButton.Text = "Refresh"
        Me.refreshCommandButton.Size = New System.Drawing.Size(75, 23)
        Me.DetailsTab.Controls.Add(Me.refreshCommandButton)
        Me.CancelButton.Location = New System.Drawing.Point(168, 120)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Text = "Research All"
        Me.CancelButton.Size = New System.Drawing.Size(75, 23)
        Me.DetailsTab.Controls.Add(Me.CancelButton)
        Me.HintControl.Location = New System.Drawing.Point(328, 120)
        Me.HintControl.Name = "HintControl"
        Me.HintControl.Size = New System.Drawing.Size(75, 23)
        Me.DetailsTab.Controls.Add(Me.HintControl)
        Me.enabledCheckBox3.Location = New System.Drawing.Point(488, 120)
        Me.enabledCheckBox3.Name = "enabledCheckBox3"
        Me.enabledCheckBox3.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.enabledCheckBox3)
        Me.CountCaption.Location = New System.Drawing.Point(648, 120)
        Me.CountCaption.Name = "CountCaption"
        Me.CountCaption.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.CountCaption)
        Me.HintCaption.Location = New System.Drawing.Point(808, 120)
        Me.HintCaption.Name = "HintCaption"
        Me.HintCaption.Size = New System.Drawing.Size(150, 21)
        Me.DetailsTab.Controls.Add(Me.HintCaption)
        Me.MainTabControl.Location = New System.Drawing.Point(8, 148)
        Me.MainTabControl.Name = "MainTabControl"
        Me.MainTabControl.Size = New System.Drawing.Size(952, 474)
        Me.DetailsTab.Controls.Add(Me.MainTabControl)
        Me.DetailsTab2.Name = "DetailsTab2"
        Me.MainTabControl.Controls.Add(Me.DetailsTab2)
        Me.Browser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Browser.Name = "Browser"
        Me.DetailsTab2.Controls.Add(Me.Browser)
        Me.DetailTab.Name = "DetailTab"
        Me.MainTabControl.Controls.Add(Me.DetailTab)
        Me.previewWebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.previewWebBrowser.Name = "previewWebBrowser"
        Me.DetailTab.Controls.Add(Me.previewWebBrowser)
        Me.TabOutput.Name = "TabOutput"
        Me.TabOutput.Text = "Output/Input"
        Me.MainTabs.Controls.Add(Me.TabOutput)
        Me.ItemComboBox.Location = New System.Drawing.Point(8, 8)
        Me.ItemComboBox.Name = "ItemComboBox"
        Me.ItemComboBox.Size = New System.Drawing.Size(150, 21)
        Me.TabOutput.Controls.Add(Me.ItemComboBox)
        Me.SortCombo.Location = New System.Drawing.Point(168, 8)
        Me.SortCombo.Name = "SortCombo"
        Me.SortCombo.Size = New System.Drawing.Size(150, 21)
        Me.TabOutput.Controls.Add(Me.SortCombo)
        Me.SaveButton.Location = New System.Drawing.Point(328, 8)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Text = "Save"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.TabOutput.Controls.Add(Me.SaveButton)
        Me.CopyButton.Location = New System.Drawing.Point(488, 8)
        Me.CopyButton.Name = "CopyButton"
        Me.CopyButton.Text = "Copy"
        Me.CopyButton.Size = New System.Drawing.Size(75, 23)
        Me.TabOutput.Controls.Add(Me.CopyButton)
        Me.ResetButton.Location = New System.Drawing.Point(648, 8)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Text = "Reset"
        Me.ResetButton.Size = New System.Drawing.Size(75, 23)
        Me.TabOutput.Controls.Add(Me.ResetButton)
        Me.StatusLabel2.Location = New System.Drawing.Point(808, 8)
        Me.StatusLabel2.Name = "StatusLabel2"
        Me.StatusLabel2.Size = New System.Drawing.Size(150, 21)
        Me.TabOutput.Controls.Add(Me.StatusLabel2)
        Me.EnableCheckBox.Location = New System.Drawing.Point(8, 36)
        Me.EnableCheckBox.Name = "EnableCheckBox"
        Me.EnableCheckBox.Size = New System.Drawing.Size(150, 21)
        Me.TabOutput.Controls.Add(Me.EnableCheckBox)
        Me.ImportLabel.Location = New System.Drawing.Point(168, 36)
        Me.ImportLabel.Name = "ImportLabel"
        Me.ImportLabel.Size = New System.Drawing.Size(150, 21)
        Me.TabOutput.Controls.Add(Me.ImportLabel)
        Me.ImportCombo.Location = New System.Drawing.Point(328, 36)
        Me.ImportCombo.Name = "ImportCombo"
        Me.ImportCombo.Size = New System.Drawing.Size(150, 21)
        Me.TabOutput.Controls.Add(Me.ImportCombo)
        Me.ValueTextBox.Location = New System.Drawing.Point(8, 64)
        Me.ValueTextBox.Name = "ValueTextBox"
        Me.ValueTextBox.Size = New System.Drawing.Size(952, 558)
        Me.TabOutput.Controls.Add(Me.ValueTextBox)
        Me.ValueTextBox.Multiline = True
        Me.ValueTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.OptionsTab.Name = "OptionsTab"
        Me.OptionsTab.Text = "Settings"
        Me.MainTabs.Controls.Add(Me.OptionsTab)
        Me.SearchTextBox2.Location = New System.Drawing.Point(8, 8)
        Me.SearchTextBox2.Name = "SearchTextBox2"
        Me.SearchTextBox2.Size = New System.Drawing.Size(150, 21)
        Me.OptionsTab.Controls.Add(Me.SearchTextBox2)
        Me.BrowseButton.Location = New System.Drawing.Point(168, 8)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Text = "Browse"
        Me.BrowseButton.Size = New System.Drawing.Size(75, 23)
        Me.OptionsTab.Controls.Add(Me.BrowseButton)
        Me.SaveButton2.Location = New System.Drawing.Point(328, 8)
        Me.SaveButton2.Name = "SaveButton2"
        Me.SaveButton2.Text = "Save"
        Me.SaveButton2.Size = New System.Drawing.Size(75, 23)
        Me.OptionsTab.Controls.Add(Me.SaveButton2)
        Me.SortCombo2.Location = New System.Drawing.Point(488, 8)
        Me.SortCombo2.Name = "SortCombo2"
        Me.SortCombo2.Size = New System.Drawing.Size(150, 21)
        Me.OptionsTab.Controls.Add(Me.SortCombo2)
        Me.GroupCombo.Location = New System.Drawing.Point(648, 8)
        Me.GroupCombo.Name = "GroupCombo"
        Me.GroupCombo.Size = New System.Drawing.Size(150, 21)
        Me.OptionsTab.Controls.Add(Me.GroupCombo)
        Me.ExpandButton.Location = New System.Drawing.Point(808, 8)
        Me.ExpandButton.Name = "ExpandButton"
        Me.ExpandButton.Text = "Run"
        Me.ExpandButton.Size = New System.Drawing.Size(75, 23)
        Me.OptionsTab.Controls.Add(Me.ExpandButton)
        Me.BookmarkCheckBox.Location = New System.Drawing.Point(8, 36)
        Me.BookmarkCheckBox.Name = "BookmarkCheckBox"
        Me.BookmarkCheckBox.Size = New System.Drawing.Size(150, 21)
        Me.OptionsTab.Controls.Add(Me.BookmarkCheckBox)
        Me.FooterLabel2.Location = New System.Drawing.Point(168, 36)
        Me.FooterLabel2.Name = "FooterLabel2"
        Me.FooterLabel2.Size = New System.Drawing.Size(150, 21)
        Me.OptionsTab.Controls.Add(Me.FooterLabel2)
        Me.SettingOption1Combo.Location = New System.Drawing.Point(328, 36)
        Me.SettingOption1Combo.Name = "SettingOption1Combo"
        Me.SettingOption1Combo.Size = New System.Drawing.Size(150, 21)
        Me.OptionsTab.Controls.Add(Me.SettingOption1Combo)
        Me.SubtitleLabel.Location = New System.Drawing.Point(488, 36)
        Me.SubtitleLabel.Name = "SubtitleLabel"
        Me.SubtitleLabel.Size = New System.Drawing.Size(150, 21)
        Me.OptionsTab.Controls.Add(Me.SubtitleLabel)
        Me.GroupComboBox.Location = New System.Drawing.Point(648, 36)
        Me.GroupComboBox.Name = "GroupComboBox"
        Me.GroupComboBox.Size = New System.Drawing.Size(150, 21)
        Me.OptionsTab.Controls.Add(Me.GroupComboBox)
        Me.DetailLabel.Location = New System.Drawing.Point(808, 36)
        Me.DetailLabel.Name = "DetailLabel"
        Me.DetailLabel.Size = New System.Drawing.Size(150, 21)
        Me.OptionsTab.Controls.Add(Me.DetailLabel)
        Me.FilterComboBox.Location = New System.Drawing.Point(8, 64)
        Me.FilterComboBox.Name = "FilterComboBox"
        Me.FilterComboBox.Size = New System.Drawing.Size(150, 21)
        Me.OptionsTab.Controls.Add(Me.FilterComboBox)
        Me.HeaderLabel2.Location = New System.Drawing.Point(168, 64)
        Me.HeaderLabel2.Name = "HeaderLabel2"
        Me.HeaderLabel2.Size = New System.Drawing.Size(150, 21)
        Me.OptionsTab.Controls.Add(Me.HeaderLabel2)
        Me.CategoryComboBox2.Location = New System.Drawing.Point(328, 64)
        Me.CategoryComboBox2.Name = "CategoryComboBox2"
        Me.CategoryComboBox2.Size = New System.Drawing.Size(150, 21)
        Me.OptionsTab.Controls.Add(Me.CategoryComboBox2)
        Me.CurrentCategoryLabel.Location = New System.Drawing.Point(488, 64)
        Me.CurrentCategoryLabel.Name = "CurrentCategoryLabel"
        Me.CurrentCategoryLabel.Size = New System.Drawing.Size(150, 21)
        Me.OptionsTab.Controls.Add(Me.CurrentCategoryLabel)
        Me.StatusLabel.Location = New System.Drawing.Point(648, 64)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(150, 21)
        Me.OptionsTab.Controls.Add(Me.StatusLabel)
        Me.ActiveCheckBox2.Location = New System.Drawing.Point(808, 64)
        Me.ActiveCheckBox2.Name = "ActiveCheckBox2"
        Me.ActiveCheckBox2.Size = New System.Drawing.Size(150, 21)
        Me.OptionsTab.Controls.Add(Me.ActiveCheckBox2)
        Me.ApplyButton.Location = New System.Drawing.Point(8, 92)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.Size = New System.Drawing.Size(75, 23)
        Me.OptionsTab.Controls.Add(Me.ApplyButton)
        Me.refreshButton.Location = New System.Drawing.Point(168, 92)
        Me.refreshButton.Name = "refreshButton"
        Me.refreshButton.Text = "Refresh"
        Me.refreshButton.Size = New System.Drawing.Size(75, 23)
        Me.OptionsTab.Controls.Add(Me.refreshButton)
        Me.ProcessLinkLabel.Location = New System.Drawing.Point(328, 92)
        Me.ProcessLinkLabel.Name = "ProcessLinkLabel"
        Me.ProcessLinkLabel.Text = "https://www.social.example/pages/app-talk/100000000000000"
        Me.ProcessLinkLabel.Size = New System.Drawing.Size(150, 21)
        Me.OptionsTab.Controls.Add(Me.ProcessLinkLabel)
        Me.ResearchLinkLabel.Location = New System.Drawing.Point(488, 92)
        Me.ResearchLinkLabel.Name = "ResearchLinkLabel"
        Me.ResearchLinkLabel.Text = "http://www.partner.example"
        Me.ResearchLinkLabel.Size = New System.Drawing.Size(150, 21)
        Me.OptionsTab.Controls.Add(Me.ResearchLinkLabel)
        Me.SettingsLinkLabel.Location = New System.Drawing.Point(648, 92)
        Me.SettingsLinkLabel.Name = "SettingsLinkLabel"
        Me.SettingsLinkLabel.Size = New System.Drawing.Size(150, 21)
        Me.OptionsTab.Controls.Add(Me.SettingsLinkLabel)
        Me.EntryGrid.Location = New System.Drawing.Point(8, 120)
        Me.EntryGrid.Name = "EntryGrid"
        Me.EntryGrid.Size = New System.Drawing.Size(952, 162)
        Me.OptionsTab.Controls.Add(Me.EntryGrid)
        Me.gboLink_LazyTagger.Location = New System.Drawing.Point(8, 290)
        Me.gboLink_LazyTagger.Name = "gboLink_LazyTagger"
        Me.gboLink_LazyTagger.Size = New System.Drawing.Size(952, 162)
        Me.OptionsTab.Controls.Add(Me.gboLink_LazyTagger)
        Me.mainTabPages.Location = New System.Drawing.Point(8, 460)
        Me.mainTabPages.Name = "mainTabPages"
        Me.mainTabPages.Size = New System.Drawing.Size(952, 162)
        Me.OptionsTab.Controls.Add(Me.mainTabPages)
        Me.DetailsPage.Name = "DetailsPage"
        Me.mainTabPages.Controls.Add(Me.DetailsPage)
        Me.PreviewBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PreviewBrowser.Name = "PreviewBrowser"
        Me.DetailsPage.Controls.Add(Me.PreviewBrowser)
        CType(Me.GridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EntryGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientSize = New System.Drawing.Size(984, 661)
        Me.Name = "frmManager"
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
