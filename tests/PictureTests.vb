' The picture options that Form2's bits choose, each with its box on and off.
Public Class PictureTests

    <Theory>
    <InlineData(0, 10, 200, 30)>
    <InlineData(8, 245, 55, 225)>
    <InlineData(1, 124, 124, 124)>
    Public Sub ColorsAreInvertedAndGreyedAsTheBoxesSay(ByVal capt As Integer, ByVal r As Integer, ByVal g As Integer, ByVal b As Integer)
        Dim pic As New Bitmap(2, 2)
        pic.SetPixel(1, 1, Color.FromArgb(10, 200, 30))
        Dim fixedColor As Color = CBPrint.FixColors(pic, capt).GetPixel(1, 1)
        Assert.InRange(fixedColor.R, r - 1, r + 1)
        Assert.InRange(fixedColor.G, g - 1, g + 1)
        Assert.InRange(fixedColor.B, b - 1, b + 1)
    End Sub

    ' On a portrait page whose margins are 600 x 900 at (100, 50).
    <Theory>
    <InlineData(0, 400, 200, 400, 200)>
    <InlineData(2, 400, 200, 200, 400)>
    <InlineData(2, 200, 400, 200, 400)>
    <InlineData(4, 400, 200, 600, 300)>
    <InlineData(6, 400, 200, 450, 900)>
    Public Sub PictureIsTurnedAndScaledAsTheBoxesSay(ByVal capt As Integer, ByVal width As Integer, ByVal height As Integer, ByVal drawnWidth As Integer, ByVal drawnHeight As Integer)
        Dim pic As New Bitmap(width, height)
        Dim drawn As Rectangle = CBPrint.FitToPage(pic, capt, New Rectangle(100, 50, 600, 900))
        Assert.Equal(New Rectangle(100, 50, drawnWidth, drawnHeight), drawn)
        ' Unscaled, the picture is drawn at its own size, turned or not.
        If (capt And 4) = 0 Then Assert.Equal(drawn.Size, pic.Size)
    End Sub

End Class
