Namespace BelroVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IDpick
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.listviewPickID = New System.Windows.Forms.ListView
        Me.colDeviceID = New System.Windows.Forms.ColumnHeader
        Me.colDescription = New System.Windows.Forms.ColumnHeader
        Me.btnPickOK = New System.Windows.Forms.Button
        Me.btnPickCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'listviewPickID
        '
        Me.listviewPickID.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.listviewPickID.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colDeviceID, Me.colDescription})
        Me.listviewPickID.Location = New System.Drawing.Point(12, 12)
        Me.listviewPickID.Name = "listviewPickID"
        Me.listviewPickID.Size = New System.Drawing.Size(529, 344)
        Me.listviewPickID.TabIndex = 6
        Me.listviewPickID.UseCompatibleStateImageBehavior = False
        Me.listviewPickID.View = System.Windows.Forms.View.Details
        '
        'colDeviceID
        '
        Me.colDeviceID.Text = "DeviceID"
        '
        'colDescription
        '
        Me.colDescription.Text = "Description"
        Me.colDescription.Width = 460
        '
        'btnPickOK
        '
        Me.btnPickOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPickOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnPickOK.Location = New System.Drawing.Point(377, 362)
        Me.btnPickOK.Name = "btnPickOK"
        Me.btnPickOK.Size = New System.Drawing.Size(78, 27)
        Me.btnPickOK.TabIndex = 7
        Me.btnPickOK.Text = "OK"
        Me.btnPickOK.UseVisualStyleBackColor = True
        '
        'btnPickCancel
        '
        Me.btnPickCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPickCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPickCancel.Location = New System.Drawing.Point(461, 362)
        Me.btnPickCancel.Name = "btnPickCancel"
        Me.btnPickCancel.Size = New System.Drawing.Size(78, 27)
        Me.btnPickCancel.TabIndex = 8
        Me.btnPickCancel.Text = "Cancel"
        Me.btnPickCancel.UseVisualStyleBackColor = True
        '
        'IDpick
        '
        Me.AcceptButton = Me.btnPickOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnPickCancel
        Me.ClientSize = New System.Drawing.Size(551, 403)
        Me.Controls.Add(Me.btnPickCancel)
        Me.Controls.Add(Me.btnPickOK)
        Me.Controls.Add(Me.listviewPickID)
        Me.Name = "IDpick"
        Me.Text = "Insteon ID picker"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents listviewPickID As System.Windows.Forms.ListView
    Friend WithEvents colDeviceID As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnPickOK As System.Windows.Forms.Button
    Friend WithEvents btnPickCancel As System.Windows.Forms.Button
End Class
End Namespace
