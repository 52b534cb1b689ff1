' Holds the form's tab, picture, label and text box controls as fields that every part of the
' partial Form1 class can use.
Namespace BelroVik
Partial Public Class Form1
    Inherits Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents lets methods of Form1 attach to these controls' events through Handles clauses.
    ''' </summary>
    Private WithEvents tabControl1 As TabControl
    Private WithEvents tabEZBridge As TabPage
    Private WithEvents tabControl4 As TabControl
    Private WithEvents tabEZBridgeControl As TabPage
    Private WithEvents pictureBox6 As PictureBox
    Private WithEvents tabEZBridgeConfig As TabPage
    Private WithEvents pictureBox7 As PictureBox
    Private WithEvents tabEZRain As TabPage
    Private WithEvents label6 As Label
    Private WithEvents Field_EZRainID1 As TextBox
#End Region

End Class
End Namespace
