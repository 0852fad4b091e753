Namespace WindowsApplication1
Partial Class frmManager
    Inherits System.Windows.Forms.Form

    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents EnableCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents StatusLabel2 As System.Windows.Forms.Label
    Friend WithEvents TotalLabel As System.Windows.Forms.Label
    Friend WithEvents ApplyButton3 As System.Windows.Forms.Button
    Friend WithEvents ReportCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FilterBox As System.Windows.Forms.ComboBox
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents DetailsTab As System.Windows.Forms.TabPage
    Friend WithEvents FilterComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents SortComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents GroupComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents PrintButton As System.Windows.Forms.Button
    Friend WithEvents ExportComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents TypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CategoryComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents EditButton As System.Windows.Forms.Button
End Class
End Namespace
