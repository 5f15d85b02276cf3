' Stand-in for the CAD/CAM host program, which can't be had here. It does the host's part
' for this plug-in and no more: a main window with a black drawing area and a "Plugins"
' menu, and the loading of the plug-in DLLs named on the command line.
Imports System.IO
Imports System.Reflection

Namespace CamBam

    ' Stand-in for the host's settings: only the folder of its system files.
    Public Class CamBamConfig
        Public Shared Defaults As New CamBamConfig

        ' The folder the host runs from, ending in a separator; a test may point it elsewhere.
        Public SystemPath As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
    End Class

    ' Stand-in for the host's file helpers.
    Public Class FileUtils
        Public Shared Function GetFullPath(ByVal path As String) As String
            Return IO.Path.GetFullPath(path)
        End Function
    End Class

    ' Stand-in for the host's application object.
    Public Class ThisApplication
        Public Shared Sub MsgBox(ByVal text As String)
            MessageBox.Show(text)
        End Sub
    End Class

    Public Class Host
        Public Shared Sub Main(ByVal args As String())
            Application.EnableVisualStyles()
            Dim ui As New UI.CamBamUI
            Dim main As New Form With {.Text = "CamBam host stand-in", .Size = New Size(900, 650)}
            Dim menu As New MenuStrip
            menu.Items.Add(ui.Menus.mnuPlugins)
            main.Controls.Add(New Panel With {.Dock = DockStyle.Fill, .BackColor = Color.Black})
            main.Controls.Add(menu)
            main.MainMenuStrip = menu

            For Each dll As String In args
                For Each plugin As Type In Assembly.LoadFrom(dll).GetTypes()
                    Dim init As MethodInfo = plugin.GetMethod("InitPlugin", BindingFlags.Public Or BindingFlags.Static, Nothing, New Type() {GetType(UI.CamBamUI)}, Nothing)
                    If init IsNot Nothing Then init.Invoke(Nothing, New Object() {ui})
                Next
            Next
            Application.Run(main)
        End Sub
    End Class

End Namespace

Namespace CamBam.Util
    ' Stand-in for the host's translation: it speaks English only, so the texts stay as designed.
    Public Class TextTranslation
        Public Shared Sub Translate(ByVal control As Control)
        End Sub
    End Class
End Namespace

Namespace CamBam.UI
    ' Stand-in for the host's user interface, which hands plug-ins its menus.
    Public Class CamBamUI
        Public Menus As New CamBamMenus
    End Class

    Public Class CamBamMenus
        Public mnuPlugins As New ToolStripMenuItem("Plugins")
    End Class
End Namespace
