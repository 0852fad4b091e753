Namespace WindowsApplication1
Partial Class frmManager
    Inherits System.Windows.Forms.Form

    Private commandComboBox As System.Windows.Forms.ComboBox
    Private WithEvents HintControl As System.Windows.Forms.Button
    Private PreviewSourceCombo As System.Windows.Forms.ComboBox

    Friend WithEvents SourceSelector As System.Windows.Forms.ComboBox
    Friend WithEvents SaveButton2 As System.Windows.Forms.Button
    Friend WithEvents FilterSelector As System.Windows.Forms.ComboBox
    Friend WithEvents CountCaption As System.Windows.Forms.Label
    Friend WithEvents ConfirmButton2 As System.Windows.Forms.Button
    Friend WithEvents ModeSelector As System.Windows.Forms.ComboBox
    Friend WithEvents AbortButton As System.Windows.Forms.Button
    Friend WithEvents PreviewSelector As System.Windows.Forms.ComboBox
    Friend WithEvents ThemeSelector As System.Windows.Forms.ComboBox
    Friend WithEvents HintCaption As System.Windows.Forms.Label
    Friend WithEvents DetailsTab2 As System.Windows.Forms.TabPage
    Friend WithEvents LanguageSelector As System.Windows.Forms.ComboBox
    Friend WithEvents EnableOption As System.Windows.Forms.CheckBox
    Friend WithEvents DescriptionCaption As System.Windows.Forms.Label
    Friend WithEvents TitleCaption As System.Windows.Forms.Label
    Friend WithEvents RegionSelector As System.Windows.Forms.ComboBox
    Friend WithEvents ApplyButton2 As System.Windows.Forms.Button
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents OptionsTab As System.Windows.Forms.TabPage
    Friend WithEvents AutoSaveOption As System.Windows.Forms.CheckBox

End Class
End Namespace
