Namespace BelroVik
Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents ActivateZone01 As System.Windows.Forms.Button
    Friend WithEvents ActivateZone07 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Numeric_Zone3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Numeric_Zone5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Numeric_Zone8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Numeric_Zone4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Button_StoreEZRain As System.Windows.Forms.Button
    Friend WithEvents Numeric_Zone2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button_EZRainGet As System.Windows.Forms.Button
    Friend WithEvents Numeric_Zone7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Numeric_Zone6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Numeric_Zone1 As System.Windows.Forms.NumericUpDown
    Private WithEvents pictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents EZRainDisableMsgBroadcast As System.Windows.Forms.Button
    Friend WithEvents EZRainEnableMsgBroadcast As System.Windows.Forms.Button
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents ValveCnfg As System.Windows.Forms.Button
    Friend WithEvents pumpcnfg As System.Windows.Forms.Button
    Friend WithEvents EZRainDiagOFF As System.Windows.Forms.Button
    Friend WithEvents EZRainDiagON As System.Windows.Forms.Button
    Friend WithEvents EZRainRestoreDefaults As System.Windows.Forms.Button
    Private WithEvents tabEZIOxx As System.Windows.Forms.TabPage
    Private WithEvents label32 As System.Windows.Forms.Label
    Private WithEvents field_EZIOModuleID1 As System.Windows.Forms.TextBox
    Private WithEvents EZIOPic1 As System.Windows.Forms.PictureBox
    Friend WithEvents EZIODiag As System.Windows.Forms.GroupBox
    Friend WithEvents StopDiag As System.Windows.Forms.Button
    Friend WithEvents StartDiag As System.Windows.Forms.Button
    Friend WithEvents MakePermanent As System.Windows.Forms.Button
    Friend WithEvents groupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents OutputTimers As System.Windows.Forms.CheckBox
    Friend WithEvents WriteConfByte As System.Windows.Forms.Button
    Friend WithEvents ReadConf As System.Windows.Forms.Button
    Friend WithEvents OutChangeBroadcast As System.Windows.Forms.CheckBox
    Friend WithEvents Analog0 As System.Windows.Forms.CheckBox
    Friend WithEvents Analog1 As System.Windows.Forms.CheckBox
    Friend WithEvents Timerinseconds As System.Windows.Forms.CheckBox
    Friend WithEvents InputDebounce As System.Windows.Forms.CheckBox
    Friend WithEvents OneW As System.Windows.Forms.CheckBox
    Friend WithEvents button4 As System.Windows.Forms.Button
    Private WithEvents tabLinkManagement As System.Windows.Forms.TabPage
    Private WithEvents label61 As System.Windows.Forms.Label
    Private WithEvents modulelinkid As System.Windows.Forms.TextBox
    Friend WithEvents ListLinks As System.Windows.Forms.Button
    Friend WithEvents DeleteLink As System.Windows.Forms.Button
End Class
End Namespace
