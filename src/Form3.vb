''' <summary>
''' Borderless form with no control box, placed at 500, 300 on screen; its text is translated when
''' built and its Tag reset to 0 on load.
''' </summary>
Public Class Form3

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Location = New Point(500, 300)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ControlBox = False
        Me.Opacity = 1
        Me.Tag = 0
    End Sub

    Public Sub New()
        ' Display form control and translate
        InitializeComponent()
        CamBam.Util.TextTranslation.Translate(Me)
    End Sub

End Class
