<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives the plug-in as the host does: InitPlugin, the menu item's click, then Form2's buttons.
Public Class PluginTests

    ''' <summary>
    ''' A fresh temporary folder per test instance, so the settings file starts out missing unless a
    ''' test writes it.
    ''' </summary>
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly cfg As String = Path.Combine(folder, "CBPrint.cfg")
    Private ReadOnly pdfs As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")

    Public Sub New()
        ' Defaults is shared, so every Form2 built afterwards uses this folder; the assembly
        ' attribute stops parallel tests from repointing it under one another.
        CamBam.CamBamConfig.Defaults.SystemPath = folder & Path.DirectorySeparatorChar
    End Sub

    ''' <summary>
    ''' Returned as Object, so callers reach Checked and PerformClick by late binding.
    ''' </summary>
    Private Shared Function Box(ByVal dialog As Form, ByVal name As String) As Object
        Return dialog.Controls(name)
    End Function

    ' Clicks the plug-in's menu item; once Form2 is up, sets its boxes and clicks the named button,
    ' and once Form3 is up, drags the mouse from one corner to the other. Gives Form2's Tag.
    Private Shared Function Run(ByVal checks As String(), ByVal button As String, Optional ByVal drag As String = "") As Object
        Dim ui As New CamBam.UI.CamBamUI
        CBPrint.InitPlugin(ui)
        Dim item As ToolStripItem = ui.Menus.mnuPlugins.DropDownItems(0)
        Assert.Equal("Capture and Print", item.Text)
        Dim tag As Object = Nothing
        ' PerformClick below blocks inside the plug-in's modal dialogs, and this timer's ticks run
        ' within their message loops, which is how the test reaches Form2 and Form3.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form2 = Application.OpenForms.OfType(Of Form2).FirstOrDefault()
                                   ' Once tag is set, later ticks leave Form2 alone, so its
                                   ' buttons are pressed only once.
                                   If dialog IsNot Nothing AndAlso dialog.Visible AndAlso tag Is Nothing Then
                                       For Each name As String In {"FixColor_select", "Scale_select", "Rotate_select", "BW_select", "All", "Area"}
                                           Box(dialog, name).Checked = checks.Contains(name)
                                       Next
                                       Box(dialog, button).PerformClick()
                                       tag = dialog.Tag
                                   ElseIf Application.OpenForms.OfType(Of Form3).Any(Function(f) f.Visible) AndAlso drag <> "" Then
                                       ' Starts the mouse drag without waiting; clearing drag
                                       ' keeps it from being launched again on the next tick.
                                       Process.Start("xdotool", drag)
                                       drag = ""
                                   End If
                               End Sub
        timer.Start()
        ' Returns only after the whole click handler has finished, whether it cancelled, captured,
        ' selected or printed.
        item.PerformClick()
        timer.Dispose()
        Return tag
    End Function

    Private Shared Function Output(ByVal command As String, ByVal arguments As String) As String()
        Dim program As Process = Process.Start(New ProcessStartInfo(command, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' The output is read to its end before WaitForExit, so a full pipe cannot stall the child
        ' process.
        Dim lines As String() = program.StandardOutput.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        program.WaitForExit()
        Return lines
    End Function

    ' The number of the printer's newest job, from lines such as "PDF-7 root 8192 ...".
    Private Shared Function LastJob() As Integer
        ' From "PDF-7 root 8192 ..." the first field is "PDF-7", and the text after its last dash
        ' gives 7; an empty queue gives 0.
        Return Output("lpstat", "-W all -o").Select(Function(line) CInt(line.Split(" "c)(0).Split("-"c).Last())).DefaultIfEmpty(0).Max()
    End Function

    ' Waits for the PDF printer's file of the job after the one given and gives the size of the one
    ' picture on its page.
    Private Function PrintedPicture(ByVal before As Integer) As Size
        Dim job As Integer = LastJob()
        ' The new job must be numbered above the one taken before the run.
        Assert.True(job > before)
        Dim rows As String() = {}
        ' Polls up to 100 times, 300 ms apart, about 30 seconds, for the file and its image list.
        For i As Integer = 1 To 100
            Dim pdf As String = Directory.GetFiles(pdfs, "*job_" & job & ".pdf").FirstOrDefault()
            If pdf IsNot Nothing Then rows = Output("pdfimages", "-list """ & pdf & """")
            ' The list has two header rows, so three rows means exactly one picture.
            If rows.Length = 3 Then Exit For
            Threading.Thread.Sleep(300)
        Next
        Assert.Equal(3, rows.Length)
        Dim columns As String() = rows(2).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
        ' Columns 3 and 4 of the image row hold its width and height in pixels.
        Return New Size(CInt(columns(3)), CInt(columns(4)))
    End Function

    <Fact>
    Public Sub OptionsAreSavedHandedOnAndShownNextTime()
        ' 45 is 32 + 8 + 4 + 1, the bits that FixColors, FitToPage and the full-screen capture
        ' test for all boxes but Rotate.
        Assert.Equal(45, Run({"All", "FixColor_select", "Scale_select", "BW_select"}, "Proceed_Button"))
        Assert.Equal(45, CInt(File.ReadAllText(cfg)))

        Dim dialog As New Form2
        Assert.True(Box(dialog, "All").Checked AndAlso Box(dialog, "BW_select").Checked AndAlso Not Box(dialog, "Rotate_select").Checked)
    End Sub

    ' Form2's rules: the saved bits check the boxes; a missing or non-numeric file gives the defaults.
    <Theory>
    <InlineData(" 45", True, True, True, False, True)>
    <InlineData(Nothing, False, True, True, True, False)>
    <InlineData("x", False, True, True, True, False)>
    Public Sub SavedBitsCheckTheBoxes(ByVal saved As String, ByVal all As Boolean, ByVal fix As Boolean, ByVal scale As Boolean, ByVal rotate As Boolean, ByVal bw As Boolean)
        ' With Nothing, no file is written, so Form2 finds none and shows its defaults.
        If saved IsNot Nothing Then File.WriteAllText(cfg, saved)
        Dim dialog As New Form2
        Assert.Equal({all, Not all, fix, scale, rotate, bw}, {"All", "Area", "FixColor_select", "Scale_select", "Rotate_select", "BW_select"}.Select(Function(name) CBool(Box(dialog, name).Checked)))
    End Sub

    <Fact>
    Public Sub CancelHandsOn16AndWritesAndPrintsNothing()
        File.WriteAllText(cfg, " 45")
        Dim before As Integer = LastJob()
        ' The cancel returns before any capture, so the saved text and the job count must stay as
        ' they were.
        Assert.Equal(16, Run({"Area"}, "cancel_button"))
        Assert.Equal(" 45", File.ReadAllText(cfg))
        Assert.Equal(before, LastJob())
    End Sub

    <Fact>
    Public Sub FullScreenIsPrinted()
        Dim before As Integer = LastJob()
        ' The bits are 32 + 8 + 2, with no scaling, so the picture keeps its pixel size and is
        ' only turned.
        Run({"All", "FixColor_select", "Rotate_select"}, "Proceed_Button")
        ' The 1280 x 1024 screen is turned to fit the portrait page.
        Assert.Equal(New Size(1024, 1280), PrintedPicture(before))
    End Sub

    <Fact>
    Public Sub SelectedAreaIsCutAndPrinted()
        Dim before As Integer = LastJob()
        ' Corners (300, 250) and (100, 100) give a rectangle from 100 to 300 across and 100 to 250
        ' down, which is 200 x 150.
        Run({"Area"}, "Proceed_Button", "mousemove 300 250 mousedown 1 sleep 0.3 mousemove 200 200 sleep 0.3 mousemove 100 100 sleep 0.3 mouseup 1")
        Assert.Equal(New Size(200, 150), PrintedPicture(before))
    End Sub

    <Fact>
    Public Sub EmptySelectionPrintsNothing()
        Dim before As Integer = LastJob()
        ' Pressing and releasing at one point leaves a 0 x 0 area, so SelectArea gives Nothing and
        ' no job is queued.
        Run({"Area"}, "Proceed_Button", "mousemove 300 250 mousedown 1 sleep 0.3 mouseup 1")
        Assert.Equal(before, LastJob())
    End Sub

End Class
