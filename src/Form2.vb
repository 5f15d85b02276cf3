' Lets the user choose print options and keeps them between runs as one integer bitmask in
' CBPrint.cfg under the CamBam system path. The constructor sets the check boxes from the file's
' first line. Proceed packs them back into the same bits, saves them and leaves the mask in Tag,
' while Cancel leaves 16, so callers read Tag after closing.
Imports System.IO

Public Class Form2

    Dim config As CamBam.CamBamConfig = CamBam.CamBamConfig.Defaults

    Dim cbsyspath As String = config.SystemPath & "CBPrint.cfg"

    Dim readvalue As String



    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Location = New Point(500, 100)
        Me.FormBorderStyle = FormBorderStyle.Fixed3D
        Me.ControlBox = False
        Me.Opacity = 1
        Me.Tag = 0

        cbsyspath = config.SystemPath & "CBPrint.cfg"
        cbsyspath = CamBam.FileUtils.GetFullPath(cbsyspath)

    End Sub

    Public Sub New()

        MyBase.New()
        ' Display form control and translate
        InitializeComponent()
        CamBam.Util.TextTranslation.Translate(Me)


        cbsyspath = config.SystemPath & "CBPrint.cfg"
        cbsyspath = CamBam.FileUtils.GetFullPath(cbsyspath)

        Dim defCapt As Integer


        Try
            Dim defreader As TextReader = New StreamReader(cbsyspath)
            readvalue = defreader.ReadLine
            defreader.Close()


            ' Masking with 47 keeps bits 32, 8, 4, 2 and 1 and drops 16; a stored 45 turns on All,
            ' FixColor, Scale and BW but leaves Rotate off.
            defCapt = Convert.ToInt32(readvalue) And 47

            All.Checked = False
            FixColor_select.Checked = False
            Scale_select.Checked = False
            Rotate_select.Checked = False
            BW_select.Checked = False

            If (defCapt And 32) <> 0 Then All.Checked = True
            If (defCapt And 8) <> 0 Then FixColor_select.Checked = True
            If (defCapt And 4) <> 0 Then Scale_select.Checked = True
            If (defCapt And 2) <> 0 Then Rotate_select.Checked = True
            If (defCapt And 1) <> 0 Then BW_select.Checked = True

        Catch ex As Exception
            ' A missing or unreadable file, or text that is not a number, ends up here and gets
            ' these defaults instead.
            FixColor_select.Checked = True
            Scale_select.Checked = True
            Rotate_select.Checked = True
            BW_select.Checked = False
            All.Checked = False
            Area.Checked = True
        End Try

        Me.Select()
    End Sub


    Private Sub Proceed_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Proceed_Button.Click
        Dim outwriter As TextWriter
        Dim outValue As Integer = 0


        If All.Checked Then outValue = outValue + 32
        If FixColor_select.Checked Then outValue = outValue + 8

        If Scale_select.Checked Then outValue = outValue + 4
        If Rotate_select.Checked Then outValue = outValue + 2
        If BW_select.Checked Then outValue = outValue + 1

        Me.Tag = outValue

        Try
            outwriter = New StreamWriter(cbsyspath, False)
            ' Str puts a leading space before a non-negative number, which Convert.ToInt32 accepts
            ' when the constructor reads it back.
            outwriter.WriteLine(Str(outValue))
            outwriter.Close()
        Catch ex As Exception
            CamBam.ThisApplication.MsgBox("writing config file failed")
        End Try
        Me.Close()
    End Sub

    Private Sub cancel_button_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancel_button.Click
        ' Proceed never sets bit 16, so a Tag of 16 tells the caller the dialog was cancelled.
        Me.Tag = 16
        Me.Close()
    End Sub

End Class
