Namespace BelroVik
Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents EZBridgeTimerList As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents LabelHelp6 As System.Windows.Forms.Label
    Friend WithEvents LabelHelp5 As System.Windows.Forms.Label
    Friend WithEvents LabelHelp4 As System.Windows.Forms.Label
    Friend WithEvents LabelHelp2 As System.Windows.Forms.Label
    Friend WithEvents LabelHelp1 As System.Windows.Forms.Label
    Friend WithEvents LabelHelp7 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label155 As System.Windows.Forms.Label
    Friend WithEvents Label156 As System.Windows.Forms.Label
    Friend WithEvents Label157 As System.Windows.Forms.Label
    Friend WithEvents Label158 As System.Windows.Forms.Label
    Friend WithEvents Button_Clear As System.Windows.Forms.Button
    Friend WithEvents Label159 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDest As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox_Templates As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip3 As System.Windows.Forms.ToolTip
    Friend WithEvents TextBox_Flags As System.Windows.Forms.TextBox
    Friend WithEvents Label160 As System.Windows.Forms.Label
    Friend WithEvents TextBox_C1C2 As System.Windows.Forms.TextBox
    Friend WithEvents Label161 As System.Windows.Forms.Label
    Friend WithEvents Label163 As System.Windows.Forms.Label
    Friend WithEvents Label162 As System.Windows.Forms.Label
    Friend WithEvents Label164 As System.Windows.Forms.Label
    Friend WithEvents MaxLinkNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label165 As System.Windows.Forms.Label
    Friend WithEvents FromLinkNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label166 As System.Windows.Forms.Label
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Private WithEvents Label167 As System.Windows.Forms.Label
    Friend WithEvents LinkDBSize As System.Windows.Forms.ComboBox
    Friend WithEvents RecordNumberBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents AddLinkLID As System.Windows.Forms.NumericUpDown
    Friend WithEvents AddLinkMID As System.Windows.Forms.NumericUpDown
    Friend WithEvents AddLinkHID As System.Windows.Forms.NumericUpDown
    Friend WithEvents AddLinkGI As System.Windows.Forms.NumericUpDown
    Friend WithEvents AddLinkLLD As System.Windows.Forms.NumericUpDown
    Friend WithEvents AddLinkMLD As System.Windows.Forms.NumericUpDown
    Friend WithEvents AddLinkHLD As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ReadXML_Button As System.Windows.Forms.Button
    Friend WithEvents WriteXML_Button As System.Windows.Forms.Button
    Friend WithEvents ComboBox_C1C2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Combo_C1C2 As System.Windows.Forms.Label
    Friend WithEvents tabDeviceIDs As System.Windows.Forms.TabPage
    Friend WithEvents Label168 As System.Windows.Forms.Label
    Friend WithEvents listviewSavedDeviceIDs As System.Windows.Forms.ListView
    Friend WithEvents colDeviceID As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDeleteSaved As System.Windows.Forms.Button
    Friend WithEvents btnAddSaved As System.Windows.Forms.Button
End Class
End Namespace
