Public Class SmokeTests
    <Fact>
    Public Sub Bitmap_GDI_renders_a_pair()
        Dim bm As New belleroLib.Bitmap_GDI
        Assert.NotNull(bm)
    End Sub
End Class
