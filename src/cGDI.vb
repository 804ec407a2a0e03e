''' <summary>
''' Keeps up to sixteen numbered bitmaps and copies or fills rectangular blocks of pixels between
''' bitmaps, optionally skipping the black key colour. Aktiviere must run first, since it creates
''' the slot array that every other numbered method indexes; slot numbers run from 0 to 15. The
''' block routines read a whole bitmap into an Integer array with LesePixel, change entries in
''' row-major order (index = y * Width + x), and write the array back with SchreibePixel.
''' </summary>
Public Class cGDI

    ' Numbered bitmaps; black, RGB (0, 0, 0), is the key colour that means "no pixel".
    Private Const MAXBITMAPS As Integer = 16
    Private BitMaps() As Bitmap

    Public Sub Aktiviere(ByVal Breite As Integer, ByVal Höhe As Integer)
        ReDim BitMaps(MAXBITMAPS - 1)
    End Sub

    Public Sub DeAktiviere()
        For Nr As Integer = 0 To MAXBITMAPS - 1
            ' Every slot is disposed and set to Nothing; the array itself stays, so slots can be
            ' refilled with NeueBitMap.
            LöscheBitMap(Nr)
        Next
    End Sub

    Public Sub NeueBitMap(ByVal Nr As Integer, ByVal Breite As Integer, ByVal Höhe As Integer, ByVal Transparent As Boolean)
        ' Any bitmap already in the slot is disposed first.
        LöscheBitMap(Nr)
        BitMaps(Nr) = New Bitmap(Breite, Höhe, Imaging.PixelFormat.Format32bppArgb)
    End Sub

    Public Sub LöscheBitMap(ByVal Nr As Integer)
        ' An empty slot is not an error, which lets NeueBitMap and DeAktiviere clear slots without
        ' checking.
        If BitMaps(Nr) Is Nothing Then Exit Sub
        BitMaps(Nr).Dispose()
        BitMaps(Nr) = Nothing
    End Sub

    Public Function GetGrafikBitMap(ByVal Nr As Integer) As Bitmap
        Return BitMaps(Nr)
    End Function

    Public Function BitMapBreite(ByVal Nr As Integer) As Integer
        Return BitMaps(Nr).Width
    End Function

    Public Function BitMapHöhe(ByVal Nr As Integer) As Integer
        Return BitMaps(Nr).Height
    End Function

    ' Copies the block at (QuelleX, QuelleY) of Quelle to (ZielX, ZielY) of Ziel; with Transparent,
    ' Ziel keeps its pixel where Quelle has the key colour.
    Public Sub CopyPixelBitsMaps(ByVal Quelle As Bitmap, ByVal QuelleX As Integer, ByVal QuelleY As Integer, ByVal Ziel As Bitmap, ByVal ZielX As Integer, ByVal ZielY As Integer, ByVal Breite As Integer, ByVal Höhe As Integer, ByVal Transparent As Boolean)
        ' Both arrays are read before any write, so when Quelle and Ziel are the same bitmap the
        ' copy still reads the original pixels. The block must lie inside both bitmaps.
        Dim QuellPixel() As Integer = LesePixel(Quelle)
        Dim ZielPixel() As Integer = LesePixel(Ziel)
        For Y As Integer = 0 To Höhe - 1
            For X As Integer = 0 To Breite - 1
                ' Example with the 3-pixel-wide test sprite: QuelleX = 1 at Y = 0, X = 0 gives
                ' index 0 * 3 + 1 + 0 = 1.
                Dim Pixel As Integer = QuellPixel((QuelleY + Y) * Quelle.Width + QuelleX + X)
                If Not (Transparent And IstSchwarz(Pixel)) Then ZielPixel((ZielY + Y) * Ziel.Width + ZielX + X) = Pixel
            Next
        Next
        SchreibePixel(Ziel, ZielPixel)
    End Sub

    ' Sets the block to Farbe; with Transparent, key-colour pixels keep their colour.
    Public Sub FillPixelBitsMaps(ByVal Ziel As Bitmap, ByVal Farbe As Color, ByVal X As Integer, ByVal Y As Integer, ByVal Breite As Integer, ByVal Höhe As Integer, ByVal Transparent As Boolean)
        Dim Pixel() As Integer = LesePixel(Ziel)
        For Zeile As Integer = Y To Y + Höhe - 1
            For i As Integer = Zeile * Ziel.Width + X To Zeile * Ziel.Width + X + Breite - 1
                If Not (Transparent And IstSchwarz(Pixel(i))) Then Pixel(i) = Farbe.ToArgb()
            Next
        Next
        SchreibePixel(Ziel, Pixel)
    End Sub

    Private Function IstSchwarz(ByVal Pixel As Integer) As Boolean
        ' The alpha byte is masked off, so &HFF000000 counts as key colour while &HFF0A0A0A does
        ' not.
        Return (Pixel And &HFFFFFF) = 0
    End Function

    ' The whole bitmap is locked, since Mono's GDI+ mislocates a part; 32-bit rows have no padding.
    Private Function LesePixel(ByVal Bild As Bitmap) As Integer()
        Dim Pixel(Bild.Width * Bild.Height - 1) As Integer
        Dim Daten As Imaging.BitmapData = Bild.LockBits(New Rectangle(0, 0, Bild.Width, Bild.Height), Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format32bppArgb)
        Runtime.InteropServices.Marshal.Copy(Daten.Scan0, Pixel, 0, Pixel.Length)
        Bild.UnlockBits(Daten)
        Return Pixel
    End Function

    Private Sub SchreibePixel(ByVal Bild As Bitmap, ByVal Pixel() As Integer)
        Dim Daten As Imaging.BitmapData = Bild.LockBits(New Rectangle(0, 0, Bild.Width, Bild.Height), Imaging.ImageLockMode.WriteOnly, Imaging.PixelFormat.Format32bppArgb)
        ' Pixel must hold Width * Height entries, as LesePixel of the same bitmap returns.
        Runtime.InteropServices.Marshal.Copy(Pixel, 0, Daten.Scan0, Pixel.Length)
        Bild.UnlockBits(Daten)
    End Sub

End Class
