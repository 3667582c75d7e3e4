''' <summary>
''' The game's art: the resource icons cut from Art/resources.pcx through FreeImage.
''' </summary>
Public Class CoreBitmapsTests

    <Fact>
    Public Sub EachResourceGetsABrushFromTheGameFolder()
        Dim bitmaps As New CoreBitmaps()
        Assert.True(bitmaps.loadBitmaps(New String() {UI.StubRoot & "Conquests\", UI.StubRoot}, 26, False))
        Assert.Equal(32, bitmaps.getResGfx(0).Image.Width)
        ' an ID past the loaded ones gets the last brush
        Assert.Same(bitmaps.getResGfx(25), bitmaps.getResGfx(40))
        ' the sheet's magenta is transparent
        Assert.Equal(0, CType(bitmaps.getResGfx(3).Image, Bitmap).GetPixel(16, 16).A)
    End Sub

    <Fact>
    Public Sub AFolderWithoutTheArtThrowsUnlessNullsAreIgnored()
        Dim bitmaps As New CoreBitmaps()
        Dim missing As String = Path.GetTempPath()
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Sub() bitmaps.loadBitmaps(New String() {missing}, 22, False))
        Assert.StartsWith("File Not Found!", ex.Message)

        bitmaps.loadBitmaps(New String() {UI.StubRoot}, 22, False)
        Dim before As TextureBrush = bitmaps.getResGfx(5)
        Assert.True(bitmaps.loadBitmaps(New String() {missing}, 26, True))
        Assert.Same(before, bitmaps.getResGfx(5))
    End Sub

End Class
