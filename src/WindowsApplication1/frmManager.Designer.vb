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
End Class
End Namespace
