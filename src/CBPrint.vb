Imports System.Drawing.Imaging
Imports System.Drawing.Printing

' The plug-in: the host calls InitPlugin, which adds "Capture and Print" to its Plugins menu.
Public Class CBPrint

    Public Shared Sub InitPlugin(ByVal ui As CamBam.UI.CamBamUI)
        Dim item As New ToolStripMenuItem("Capture and Print")
        AddHandler item.Click, AddressOf CapturePrint_Click
        ui.Menus.mnuPlugins.DropDownItems.Add(item)
    End Sub

    Private Shared Sub CapturePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim options As New Form2
        options.ShowDialog()
        Dim capt As Integer = options.Tag
        options.Dispose()
        ' 16 marks a cancel.
        If capt = 16 Then Return

        ' Let the screen repaint where the dialog was before it is copied.
        Application.DoEvents()
        Threading.Thread.Sleep(300)
        Application.DoEvents()

        Dim bounds As Rectangle = Screen.PrimaryScreen.Bounds
        Dim shot As New Bitmap(bounds.Width, bounds.Height)
        Using g As Graphics = Graphics.FromImage(shot)
            g.CopyFromScreen(bounds.Location, Point.Empty, bounds.Size)
        End Using

        ' Without bit 32 the user picks the area; an empty one prints nothing.
        If (capt And 32) = 0 Then
            shot = SelectArea(shot)
            If shot Is Nothing Then Return
        End If

        PrintPicture(FixColors(shot, capt), capt)
    End Sub

    ' Shows the captured picture over the whole screen, with Form3's message above it, and
    ' gives the part the user drags a rectangle around, or Nothing where it is empty.
    Private Shared Function SelectArea(ByVal shot As Bitmap) As Bitmap
        Dim cover As New Form With {.FormBorderStyle = FormBorderStyle.None, .TopMost = True, .ShowInTaskbar = False, _
            .StartPosition = FormStartPosition.Manual, .Bounds = Screen.PrimaryScreen.Bounds, _
            .BackgroundImage = shot, .BackgroundImageLayout = ImageLayout.None, .Cursor = Cursors.Cross}
        Dim message As New Form3
        Dim start As Point
        Dim area As Rectangle

        AddHandler cover.Shown, Sub() message.Show(cover)
        AddHandler cover.MouseDown, Sub(s As Object, e As MouseEventArgs) start = e.Location
        AddHandler cover.MouseMove, Sub(s As Object, e As MouseEventArgs)
                                        If e.Button <> MouseButtons.Left Then Return
                                        area = Span(start, e.Location)
                                        cover.Invalidate()
                                    End Sub
        AddHandler cover.MouseUp, Sub(s As Object, e As MouseEventArgs)
                                      If e.Button <> MouseButtons.Left Then Return
                                      area = Span(start, e.Location)
                                      cover.Close()
                                  End Sub
        AddHandler cover.Paint, Sub(s As Object, e As PaintEventArgs) e.Graphics.DrawRectangle(Pens.Red, area)
        cover.ShowDialog()
        message.Dispose()
        cover.Dispose()

        If area.Width = 0 OrElse area.Height = 0 Then Return Nothing
        Return shot.Clone(area, shot.PixelFormat)
    End Function

    ' The rectangle between two corners, whichever way it was dragged.
    Private Shared Function Span(ByVal a As Point, ByVal b As Point) As Rectangle
        Return Rectangle.FromLTRB(Math.Min(a.X, b.X), Math.Min(a.Y, b.Y), Math.Max(a.X, b.X), Math.Max(a.Y, b.Y))
    End Function

    ' Bit 8 inverts the colours for white paper, bit 1 turns the picture grey.
    Public Shared Function FixColors(ByVal pic As Bitmap, ByVal capt As Integer) As Bitmap
        If (capt And 8) <> 0 Then
            pic = ApplyMatrix(pic, New ColorMatrix(New Single()() { _
                New Single() {-1, 0, 0, 0, 0}, New Single() {0, -1, 0, 0, 0}, New Single() {0, 0, -1, 0, 0}, _
                New Single() {0, 0, 0, 1, 0}, New Single() {1, 1, 1, 0, 1}}))
        End If
        If (capt And 1) <> 0 Then
            pic = ApplyMatrix(pic, New ColorMatrix(New Single()() { _
                New Single() {0.299, 0.299, 0.299, 0, 0}, New Single() {0.587, 0.587, 0.587, 0, 0}, New Single() {0.114, 0.114, 0.114, 0, 0}, _
                New Single() {0, 0, 0, 1, 0}, New Single() {0, 0, 0, 0, 1}}))
        End If
        Return pic
    End Function

    Private Shared Function ApplyMatrix(ByVal pic As Bitmap, ByVal matrix As ColorMatrix) As Bitmap
        Dim result As New Bitmap(pic.Width, pic.Height)
        Dim attributes As New ImageAttributes
        attributes.SetColorMatrix(matrix)
        Using g As Graphics = Graphics.FromImage(result)
            g.DrawImage(pic, New Rectangle(0, 0, pic.Width, pic.Height), 0, 0, pic.Width, pic.Height, GraphicsUnit.Pixel, attributes)
        End Using
        Return result
    End Function

    ' Bit 2 turns the picture when its longer side lies across the page's longer side; bit 4
    ' scales it to fit the margins, else it keeps its own size. Gives where to draw it.
    Public Shared Function FitToPage(ByVal pic As Bitmap, ByVal capt As Integer, ByVal margins As Rectangle) As Rectangle
        If (capt And 2) <> 0 AndAlso (pic.Width - pic.Height) * (margins.Width - margins.Height) < 0 Then
            pic.RotateFlip(RotateFlipType.Rotate90FlipNone)
        End If
        Dim factor As Double = 1
        If (capt And 4) <> 0 Then factor = Math.Min(margins.Width / pic.Width, margins.Height / pic.Height)
        Return New Rectangle(margins.Left, margins.Top, CInt(pic.Width * factor), CInt(pic.Height * factor))
    End Function

    Private Shared Sub PrintPicture(ByVal pic As Bitmap, ByVal capt As Integer)
        Dim doc As New PrintDocument
        AddHandler doc.PrintPage, Sub(s As Object, e As PrintPageEventArgs)
                                      e.Graphics.DrawImage(pic, FitToPage(pic, capt, e.MarginBounds))
                                  End Sub
        Try
            doc.Print()
        Catch ex As Exception
            CamBam.ThisApplication.MsgBox("printing failed")
        End Try
    End Sub

End Class
