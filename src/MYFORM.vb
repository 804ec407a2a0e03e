' Loads an image file, runs it through buffer slot 0 of a cGDI instance and shows the result in
' MYPICTURE, then lets the user save it as a BMP. The Loaded flag alternates the two buttons:
' loading runs only while it is False and sets it, and saving runs only while it is True and
' clears it. So each image is loaded, converted and saved once. MYGDI is activated with the
' picture box size when the form loads and deactivated when it closes, around every buffer call
' the buttons make.
Partial Public Class MYFORM

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' True from a successful load until a successful save; the Paint handler also uses it to
    ''' decide whether MYPICTURE.Image may be drawn.
    ''' </summary>
    Private Loaded As Boolean
    Private MyImage As Image
    Private MYGDI As New cGDI()

    Private Sub INFOBUTTON_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles INFOBUTTON.Click
        Dim MYINFOFORM As New INFOFORM()
        Beep()
        MYINFOFORM.ShowDialog()
        MYINFOFORM.Dispose()
        MYINFOFORM = Nothing
    End Sub

    Private Sub SAVEBUTTON_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SAVEBUTTON.Click
        On Error Resume Next
        If Loaded = False Then Exit Sub

        If MYSAVEDIALOG.ShowDialog() <> DialogResult.OK Then Exit Sub
        If MYSAVEDIALOG.FileName = "" Then Exit Sub


        Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Under On Error Resume Next a failed save only sets Err, so the check below restores the
        ' cursor and keeps the image and Loaded for another try.
        Me.MYPICTURE.Image.Save(Me.MYSAVEDIALOG.FileName, System.Drawing.Imaging.ImageFormat.Bmp)
        If Err.Number <> 0 Then
            Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        Me.INFOTEXT.Text = " Bitmap gespeichert "

        ' Slot 0 and the image are released only after the file is written, and Loaded goes False
        ' so the next load is accepted.
        MYGDI.LöscheBitMap(0)
        MyImage = Nothing
        Loaded = False

        Me.MYPICTURE.Refresh()

        Cursor = System.Windows.Forms.Cursors.Default

        Beep()
    End Sub

    Private Sub LOADBUTTON_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LOADBUTTON.Click
        Dim MyFarbe As Color = Color.FromArgb(10, 10, 10)
        On Error Resume Next
        If Loaded = True Then Exit Sub

        If MYOPENDIALOG.ShowDialog() <> DialogResult.OK Then Exit Sub
        'Wenn MyOpenDialog.FileName "" ist, dann abbrechen
        If MYOPENDIALOG.FileName = "" Then Exit Sub

        Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' The file image is copied into a new Bitmap and then disposed, so the displayed image
        ' does not keep the file open.
        Dim MyDatei As Image = Image.FromFile(MYOPENDIALOG.FileName)
        MyImage = New System.Drawing.Bitmap(MyDatei)
        MyDatei.Dispose()
        ' Err still holds any error from the three lines above, so a failed load exits with Loaded
        ' still False.
        If Err.Number <> 0 Then
            Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        MYPICTURE.Image = MyImage

        ' Slot 0 is sized to the image and the pixels are copied in. FillPixelBitsMaps is applied
        ' with colour (10,10,10), and the result is copied back into MyImage, which MYPICTURE
        ' already shows.
        MYGDI.NeueBitMap(0, MyImage.Width, MyImage.Height, False)
        MYGDI.CopyPixelBitsMaps(MyImage, 0, 0, MYGDI.GetGrafikBitMap(0), 0, 0, MYGDI.BitMapBreite(0), MYGDI.BitMapHöhe(0), False)
        MYGDI.FillPixelBitsMaps(MYGDI.GetGrafikBitMap(0), MyFarbe, 0, 0, MYGDI.BitMapBreite(0), MYGDI.BitMapHöhe(0), True)
        MYGDI.CopyPixelBitsMaps(MYGDI.GetGrafikBitMap(0), 0, 0, MyImage, 0, 0, MYGDI.BitMapBreite(0), MYGDI.BitMapHöhe(0), False)

        Me.INFOTEXT.Text = " Bitmap convertiert "
        Loaded = True
        Me.MYPICTURE.Refresh()

        Cursor = System.Windows.Forms.Cursors.Default

        Beep()
    End Sub

    Private Sub MYFORM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Loaded = False
        MYGDI.Aktiviere(MYPICTURE.Width, MYPICTURE.Height)
    End Sub

    Private Sub MYFORM_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        MYGDI.DeAktiviere()
    End Sub

    Private Sub MYPICTURE_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MYPICTURE.Paint
        e.Graphics.Clear(Color.DarkGray)
        If Loaded = False Then Exit Sub
        ' Stretches the whole image over the full box; for a 400x300 image in a 200x150 box, each
        ' axis is scaled by half.
        e.Graphics.DrawImage(Me.MYPICTURE.Image, New Rectangle(0, 0, Me.MYPICTURE.Width, Me.MYPICTURE.Height), New Rectangle(0, 0, Me.MYPICTURE.Image.Width, Me.MYPICTURE.Image.Height), GraphicsUnit.Pixel)
    End Sub


End Class
