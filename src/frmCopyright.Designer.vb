<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCopyright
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
        Me.rtbCopyright = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'rtbCopyright
        '
        Me.rtbCopyright.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbCopyright.Location = New System.Drawing.Point(12, 12)
        Me.rtbCopyright.Name = "rtbCopyright"
        Me.rtbCopyright.ReadOnly = True
        Me.rtbCopyright.Size = New System.Drawing.Size(753, 419)
        Me.rtbCopyright.TabIndex = 0
        Me.rtbCopyright.Text = ""
        '
        'frmCopyright
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(777, 443)
        Me.Controls.Add(Me.rtbCopyright)
        Me.Name = "frmCopyright"
        Me.Text = "Copyright"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rtbCopyright As System.Windows.Forms.RichTextBox
End Class
