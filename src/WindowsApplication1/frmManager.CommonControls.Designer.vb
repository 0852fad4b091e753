Namespace WindowsApplication1
Partial Class frmManager
    Inherits System.Windows.Forms.Form

    Friend WithEvents SourceComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DatabaseConnection As System.Data.SqlClient.SqlConnection
    Friend WithEvents OptionCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DocumentBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents CategoryComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ItemComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents ModeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SecondaryButton As System.Windows.Forms.Button
    Friend WithEvents TargetComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ErrorLabel As System.Windows.Forms.Label
    Friend WithEvents RegionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents FileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ActiveCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DetailLabel As System.Windows.Forms.Label
    Friend WithEvents RefreshTimer As System.Windows.Forms.Timer
    Friend WithEvents ListComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ConfirmButton As System.Windows.Forms.Button
    Friend WithEvents GroupComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents FilterComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SubmitButton As System.Windows.Forms.Button
    Friend WithEvents enabledCheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents refreshButton As System.Windows.Forms.Button

End Class
End Namespace
