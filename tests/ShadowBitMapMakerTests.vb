''' <summary>
''' Tests the Shadow Bit-Map Maker end to end and its pixel routines directly. The form tests show
''' MYFORM, press its buttons by control name and answer the file dialogs through Wähle, then
''' compare pixels read row by row with Pixel against the expected colours. The cGDI tests use the 3
''' x 2 sprite from Figur, and the last test checks that INFOFORM closes with OK.
''' </summary>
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
        ' Pixels come row by row, top row first, which is the order of every expected array here.
        Return (From Y In Enumerable.Range(0, Bild.Height) From X In Enumerable.Range(0, Bild.Width) Select Bild.GetPixel(X, Y).ToArgb()).ToArray()
    End Function

    ' Clicks Knopf on the form and answers the file dialog it opens with Datei, as a user types it in.
    Private Shared Sub Wähle(ByVal Form As MYFORM, ByVal Knopf As String, ByVal Datei As String)
        ' The timer ticks on the UI thread; the dialog's modal loop keeps them coming while
        ' PerformClick blocks.
        Dim Uhr As New Timer With {.Interval = 100}
        AddHandler Uhr.Tick, Sub()
                                 ' Any open form other than the main form is taken to be the file
                                 ' dialog.
                                 Dim Dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(Offen) Offen IsNot Form)
                                 If Dialog Is Nothing Then Exit Sub
                                 ' The timer stops before acting, so a later tick cannot answer
                                 ' the dialog a second time.
                                 Uhr.Stop()
                                 ' The editable combo box is the file-name field of the dialog.
                                 Dialog.Controls.OfType(Of ComboBox)().First(Function(Box) Box.DropDownStyle = ComboBoxStyle.DropDown).Text = Datei
                                 Dialog.AcceptButton.PerformClick()
                             End Sub
        Uhr.Start()
        CType(Form.Controls.Find(Knopf, True)(0), Button).PerformClick()
        ' This runs only once the dialog has closed and PerformClick has returned.
        Uhr.Dispose()
    End Sub

    ' The same folder each time, and kept: Mono's file dialog first opens the last folder it was given.
    Private Shared Function Ordner() As String
        Dim Pfad As String = IO.Path.Combine(IO.Path.GetTempPath(), "ShadowBitMapMakerTests")
        ' Earlier runs' files, including a saved shadow, are removed so each test starts from
        ' figur.bmp alone.
        If IO.Directory.Exists(Pfad) Then IO.Directory.Delete(Pfad, True)
        IO.Directory.CreateDirectory(Pfad)
        Figur().Save(IO.Path.Combine(Pfad, "figur.bmp"), Imaging.ImageFormat.Bmp)
        Return Pfad
    End Function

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
    Public Sub Convert_TurnsFigureIntoShadowOnBlack_AlsoAfterAFileThatIsNoBitmap()
        Dim Pfad As String = Ordner()
        ' Text under a .bmp name gives the first load a file that cannot be read as a bitmap.
        IO.File.WriteAllText(IO.Path.Combine(Pfad, "kaputt.bmp"), "kein Bild")
        Using Form As New MYFORM()
            Form.Show()
            Wähle(Form, "LOADBUTTON", IO.Path.Combine(Pfad, "kaputt.bmp"))
            Wähle(Form, "LOADBUTTON", IO.Path.Combine(Pfad, "figur.bmp"))
            ' Row 0 of the sprite is black, red, black and row 1 red, black, red, so each red
            ' pixel is expected to become the (10, 10, 10) shadow and black to stay black.
            Assert.Equal({Schwarz, Schatten, Schwarz, Schatten, Schwarz, Schatten}, Pixel(CType(Form.Controls.Find("MYPICTURE", True)(0), PictureBox).Image))
            Form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Save_WritesBmpAlsoAfterAFailedSave_ThenAllowsTheNextConvert()
        Dim Pfad As String = Ordner()
        Using Form As New MYFORM()
            Form.Show()
            Wähle(Form, "LOADBUTTON", IO.Path.Combine(Pfad, "figur.bmp"))
            ' Ordner never creates "fehlt", so this save has no folder to write into.
            Wähle(Form, "SAVEBUTTON", IO.Path.Combine(Pfad, "fehlt", "schatten.bmp"))
            Wähle(Form, "SAVEBUTTON", IO.Path.Combine(Pfad, "schatten.bmp"))
            Using Gelesen As New Bitmap(IO.Path.Combine(Pfad, "schatten.bmp"))
                Assert.Equal({Schwarz, Schatten, Schwarz, Schatten, Schwarz, Schatten}, Pixel(Gelesen))
            End Using
            Wähle(Form, "LOADBUTTON", IO.Path.Combine(Pfad, "figur.bmp"))
            ' After the saves, loading the figure again must still report a conversion.
            Assert.Equal(" Bitmap convertiert ", Form.Controls.Find("INFOTEXT", True)(0).Text)
            Form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CopyTransparent_LeavesKeyColourOutOfBlock()
        Dim Ziel As New Bitmap(3, 2)
        ' All six pixels start blue, so any pixel the copy leaves alone reads back as blue.
        Graphics.FromImage(Ziel).Clear(Color.Blue)
        ' The 2 x 2 block at (1, 0) of the figure goes to (0, 0).
        Call New cGDI().CopyPixelBitsMaps(Figur(), 1, 0, Ziel, 0, 0, 2, 2, True)
        ' Source pixels (1,0) red and (2,1) red land at (0,0) and (1,1); the black ones at (2,0)
        ' and (1,1) leave blue, and column 2 is outside the block.
        Assert.Equal({Rot, Blau, Blau, Blau, Rot, Blau}, Pixel(Ziel))
    End Sub

    <Fact>
    Public Sub FillOpaque_FillsWholeBlockOnly()
        Dim Bild As Bitmap = Figur()
        Call New cGDI().FillPixelBitsMaps(Bild, Color.FromArgb(10, 10, 10), 1, 0, 2, 2, False)
        ' Columns 1 and 2 of both rows become the shadow colour, black included since Transparent
        ' is False; column 0 keeps black and red.
        Assert.Equal({Schwarz, Schatten, Schatten, Rot, Schatten, Schatten}, Pixel(Bild))
    End Sub

    <Fact>
    Public Sub Info_ClosesThroughOkWithDialogResultOk()
        Dim MYINFOFORM As New INFOFORM()
        ' The click waits for Shown, so the dialog is visible and ShowDialog can return.
        AddHandler MYINFOFORM.Shown, Sub() MYINFOFORM.AcceptButton.PerformClick()
        Assert.Equal(DialogResult.OK, MYINFOFORM.ShowDialog())
        MYINFOFORM.Dispose()
    End Sub

End Class
