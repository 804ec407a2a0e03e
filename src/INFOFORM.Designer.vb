Partial Public Class INFOFORM
Inherits System.Windows.Forms.Form

    Friend WithEvents INFOLABEL As System.Windows.Forms.Label
    Friend WithEvents OKBUTTON As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.INFOLABEL = New System.Windows.Forms.Label
        Me.OKBUTTON = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'INFOLABEL
        '
        Me.INFOLABEL.Location = New System.Drawing.Point(16, 16)
        Me.INFOLABEL.Name = "INFOLABEL"
        Me.INFOLABEL.Size = New System.Drawing.Size(264, 88)
        Me.INFOLABEL.TabIndex = 0
        Me.INFOLABEL.Text = "Shadow Bit-Map Maker" & vbCrLf & vbCrLf & "Macht aus einer Bitmap ihre Schatten-Bitmap (jedes nicht schwarze Pixel bekommt die Schattenfarbe) und speichert sie als *.BMP."
        '
        'OKBUTTON
        '
        Me.OKBUTTON.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBUTTON.Location = New System.Drawing.Point(104, 112)
        Me.OKBUTTON.Name = "OKBUTTON"
        Me.OKBUTTON.Size = New System.Drawing.Size(80, 32)
        Me.OKBUTTON.TabIndex = 1
        Me.OKBUTTON.Text = "OK"
        '
        'INFOFORM
        '
        Me.AcceptButton = Me.OKBUTTON
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(296, 160)
        Me.Controls.Add(Me.INFOLABEL)
        Me.Controls.Add(Me.OKBUTTON)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "INFOFORM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Info"
        Me.ResumeLayout(False)

    End Sub

End Class
