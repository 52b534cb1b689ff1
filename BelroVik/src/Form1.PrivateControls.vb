Namespace BelroVik
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods of this partial class bind to this control's events through Handles
    ''' clauses; the field stays Nothing until a Label is assigned.
    ''' </summary>
    Private WithEvents Label_EZSnsRFConnect As System.Windows.Forms.Label
    Private WithEvents Label139 As System.Windows.Forms.Label
    Private WithEvents EZSnsRFID As System.Windows.Forms.TextBox
    Private WithEvents Label69 As System.Windows.Forms.Label
    Private WithEvents Label70 As System.Windows.Forms.Label
    Private WithEvents Label72 As System.Windows.Forms.Label
    Private WithEvents Label71 As System.Windows.Forms.Label
    Private WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Assigning a new TabControl here moves Handles-clause handlers from the old instance to the
    ''' new one.
    ''' </summary>
    Private WithEvents EZIOTab1 As System.Windows.Forms.TabControl
    Private WithEvents tabMonitorControl As System.Windows.Forms.TabPage
End Class
End Namespace
