Public Class ShadowBitMapMakerTests

    Private Shared ReadOnly Schwarz As Integer = Color.Black.ToArgb()
    Private Shared ReadOnly Schatten As Integer = Color.FromArgb(10, 10, 10).ToArgb()
    Private Shared ReadOnly Rot As Integer = Color.Red.ToArgb()
    Private Shared ReadOnly Blau As Integer = Color.Blue.ToArgb()

    ' A 3 x 2 sprite: red figure pixels where x + y is odd, black key colour elsewhere.
    Private Shared Function Figur() As Bitmap
        Dim Bild As New Bitmap(3, 2)
        For Y As Integer = 0 To 1
            For X As Integer = 0 To 2
                Bild.SetPixel(X, Y, If((X + Y) Mod 2 = 1, Color.Red, Color.Black))
            Next
        Next
        Return Bild
    End Function

    Private Shared Function Pixel(ByVal Bild As Bitmap) As Integer()
        Return (From Y In Enumerable.Range(0, Bild.Height) From X In Enumerable.Range(0, Bild.Width) Select Bild.GetPixel(X, Y).ToArgb()).ToArray()
    End Function

    ' The calls of MYFORM.LOADBUTTON_Click, in its order.
    Private Shared Sub Convert(ByVal MYGDI As cGDI, ByVal MyImage As Bitmap)
        MYGDI.NeueBitMap(0, MyImage.Width, MyImage.Height, False)
        MYGDI.CopyPixelBitsMaps(MyImage, 0, 0, MYGDI.GetGrafikBitMap(0), 0, 0, MYGDI.BitMapBreite(0), MYGDI.BitMapHöhe(0), False)
        MYGDI.FillPixelBitsMaps(MYGDI.GetGrafikBitMap(0), Color.FromArgb(10, 10, 10), 0, 0, MYGDI.BitMapBreite(0), MYGDI.BitMapHöhe(0), True)
        MYGDI.CopyPixelBitsMaps(MYGDI.GetGrafikBitMap(0), 0, 0, MyImage, 0, 0, MYGDI.BitMapBreite(0), MYGDI.BitMapHöhe(0), False)
    End Sub

    <Fact>
    Public Sub Start_MakesMainFormWithIcon()
        Using Form As New MYFORM()
            Form.Show()
            Assert.NotNull(Form.Icon)
            Assert.Equal("Shadow Bit-Map Maker", Form.Text)
            Form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Convert_TurnsFigureIntoShadowOnBlack()
        Dim MYGDI As New cGDI()
        Dim MyImage As Bitmap = Figur()
        MYGDI.Aktiviere(320, 200)
        Convert(MYGDI, MyImage)
        Assert.Equal({Schwarz, Schatten, Schwarz, Schatten, Schwarz, Schatten}, Pixel(MyImage))
        MYGDI.DeAktiviere()
    End Sub

    <Fact>
    Public Sub Save_WritesBmpAndFreesSlotForNextConvert()
        Dim MYGDI As New cGDI()
        Dim MyImage As Bitmap = Figur()
        Dim Datei As String = IO.Path.GetTempFileName()
        MYGDI.Aktiviere(320, 200)
        Convert(MYGDI, MyImage)
        MyImage.Save(Datei, Imaging.ImageFormat.Bmp)
        MYGDI.LöscheBitMap(0)
        Assert.Null(MYGDI.GetGrafikBitMap(0))
        Using Gelesen As New Bitmap(Datei)
            Assert.Equal(Pixel(MyImage), Pixel(Gelesen))
        End Using
        IO.File.Delete(Datei)

        MyImage = Figur()
        Convert(MYGDI, MyImage)
        Assert.Equal({Schwarz, Schatten, Schwarz, Schatten, Schwarz, Schatten}, Pixel(MyImage))
        MYGDI.DeAktiviere()
    End Sub

    <Fact>
    Public Sub CopyTransparent_LeavesKeyColourOutOfBlock()
        Dim Ziel As New Bitmap(3, 2)
        Graphics.FromImage(Ziel).Clear(Color.Blue)
        ' The 2 x 2 block at (1, 0) of the figure goes to (0, 0).
        Call New cGDI().CopyPixelBitsMaps(Figur(), 1, 0, Ziel, 0, 0, 2, 2, True)
        Assert.Equal({Rot, Blau, Blau, Blau, Rot, Blau}, Pixel(Ziel))
    End Sub

    <Fact>
    Public Sub FillOpaque_FillsWholeBlockOnly()
        Dim Bild As Bitmap = Figur()
        Call New cGDI().FillPixelBitsMaps(Bild, Color.FromArgb(10, 10, 10), 1, 0, 2, 2, False)
        Assert.Equal({Schwarz, Schatten, Schatten, Rot, Schatten, Schatten}, Pixel(Bild))
    End Sub

    <Fact>
    Public Sub Info_ClosesThroughOkWithDialogResultOk()
        Dim MYINFOFORM As New INFOFORM()
        AddHandler MYINFOFORM.Shown, Sub() MYINFOFORM.AcceptButton.PerformClick()
        Assert.Equal(DialogResult.OK, MYINFOFORM.ShowDialog())
        MYINFOFORM.Dispose()
    End Sub

End Class
