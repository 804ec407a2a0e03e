Partial Public Class MYFORM
Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents MYTIP As System.Windows.Forms.ToolTip
    Friend WithEvents MYOPENDIALOG As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TheFrame As System.Windows.Forms.GroupBox
    Friend WithEvents MYPICTURE As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MYSAVEDIALOG As System.Windows.Forms.SaveFileDialog
    Friend WithEvents LOADBUTTON As System.Windows.Forms.Button
    Friend WithEvents SAVEBUTTON As System.Windows.Forms.Button
    Friend WithEvents INFOTEXT As System.Windows.Forms.TextBox
    Friend WithEvents INFOBUTTON As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MYFORM))
        Me.MYTIP = New System.Windows.Forms.ToolTip(Me.components)
        Me.MYOPENDIALOG = New System.Windows.Forms.OpenFileDialog
        Me.MYSAVEDIALOG = New System.Windows.Forms.SaveFileDialog
        Me.TheFrame = New System.Windows.Forms.GroupBox
        Me.INFOTEXT = New System.Windows.Forms.TextBox
        Me.INFOBUTTON = New System.Windows.Forms.Button
        Me.SAVEBUTTON = New System.Windows.Forms.Button
        Me.LOADBUTTON = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.MYPICTURE = New System.Windows.Forms.PictureBox
        Me.TheFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'MYOPENDIALOG
        '
        Me.MYOPENDIALOG.Filter = "Bitmap Dateien (*.BMP)|*.BMP"
        Me.MYOPENDIALOG.Title = "Bitte Datei-Name auswählen ..."
        '
        'MYSAVEDIALOG
        '
        Me.MYSAVEDIALOG.Filter = "Bitmap Dateien (*.BMP)|*.BMP"
        Me.MYSAVEDIALOG.Title = "Bitte Datei-Name eingegeben ..."
        '
        'TheFrame
        '
        Me.TheFrame.Controls.Add(Me.INFOTEXT)
        Me.TheFrame.Controls.Add(Me.INFOBUTTON)
        Me.TheFrame.Controls.Add(Me.SAVEBUTTON)
        Me.TheFrame.Controls.Add(Me.LOADBUTTON)
        Me.TheFrame.Controls.Add(Me.Label1)
        Me.TheFrame.Controls.Add(Me.MYPICTURE)
        Me.TheFrame.Location = New System.Drawing.Point(8, 8)
        Me.TheFrame.Name = "TheFrame"
        Me.TheFrame.Size = New System.Drawing.Size(352, 304)
        Me.TheFrame.TabIndex = 0
        Me.TheFrame.TabStop = False
        '
        'INFOTEXT
        '
        Me.INFOTEXT.Location = New System.Drawing.Point(88, 20)
        Me.INFOTEXT.MaxLength = 80
        Me.INFOTEXT.Name = "INFOTEXT"
        Me.INFOTEXT.ReadOnly = True
        Me.INFOTEXT.Size = New System.Drawing.Size(248, 20)
        Me.INFOTEXT.TabIndex = 5
        Me.INFOTEXT.Text = ""
        Me.MYTIP.SetToolTip(Me.INFOTEXT, "Hier wird die Info ausgegeben ...")
        '
        'INFOBUTTON
        '
        Me.INFOBUTTON.Location = New System.Drawing.Point(256, 256)
        Me.INFOBUTTON.Name = "INFOBUTTON"
        Me.INFOBUTTON.Size = New System.Drawing.Size(80, 32)
        Me.INFOBUTTON.TabIndex = 4
        Me.INFOBUTTON.Text = "Info"
        Me.MYTIP.SetToolTip(Me.INFOBUTTON, "Information")
        '
        'SAVEBUTTON
        '
        Me.SAVEBUTTON.Location = New System.Drawing.Point(104, 256)
        Me.SAVEBUTTON.Name = "SAVEBUTTON"
        Me.SAVEBUTTON.Size = New System.Drawing.Size(80, 32)
        Me.SAVEBUTTON.TabIndex = 3
        Me.SAVEBUTTON.Text = "Save"
        Me.MYTIP.SetToolTip(Me.SAVEBUTTON, "Hier wird das convertierte Bild gespeichert ... ( *.BMP )")
        '
        'LOADBUTTON
        '
        Me.LOADBUTTON.Location = New System.Drawing.Point(16, 256)
        Me.LOADBUTTON.Name = "LOADBUTTON"
        Me.LOADBUTTON.Size = New System.Drawing.Size(72, 32)
        Me.LOADBUTTON.TabIndex = 2
        Me.LOADBUTTON.Text = "Convert"
        Me.MYTIP.SetToolTip(Me.LOADBUTTON, "Hier wird das Bild geladen und convertiert ... ( *.BMP )")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Vorschau:"
        '
        'MYPICTURE
        '
        Me.MYPICTURE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MYPICTURE.Location = New System.Drawing.Point(16, 48)
        Me.MYPICTURE.Name = "MYPICTURE"
        Me.MYPICTURE.Size = New System.Drawing.Size(320, 200)
        Me.MYPICTURE.TabIndex = 0
        Me.MYPICTURE.TabStop = False
        Me.MYTIP.SetToolTip(Me.MYPICTURE, "Hier wird die Vorschau angezeigt ...")
        '
        'MYFORM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(370, 327)
        Me.Controls.Add(Me.TheFrame)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "MYFORM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Shadow Bit-Map Maker"
        Me.TheFrame.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
