' Stand-in for Outlook: shows a window whose menu bar is the command bars' ActiveMenuBar and loads
' the add-in named on the command line as VSTO does, in an AppDomain whose configuration file is
' the add-in's .dll.config.
' Usage: mono OutlookHost.exe <add-in .dll> [store .xml, default outlook-store.xml]
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Office.Core
Imports Outlook = Microsoft.Office.Interop.Outlook

Module Program

    Sub Main(ByVal args As String())
        Dim addIn As String = Path.GetFullPath(args(0))
        Dim setup As New AppDomainSetup()
        setup.ApplicationBase = Path.GetDirectoryName(addIn)
        setup.ConfigurationFile = addIn & ".config"
        Dim domain As AppDomain = AppDomain.CreateDomain("Outlook add-in", Nothing, setup)
        Dim starter As Launcher = CType(domain.CreateInstanceFromAndUnwrap(GetType(Launcher).Assembly.Location, GetType(Launcher).FullName), Launcher)
        starter.Run(addIn, Path.GetFullPath(If(args.Length > 1, args(1), "outlook-store.xml")))
    End Sub

    ''' <summary>Runs the window inside the add-in's AppDomain.</summary>
    Public Class Launcher
        Inherits MarshalByRefObject

        Public Sub Run(ByVal addIn As String, ByVal storeFile As String)
            Application.EnableVisualStyles()
            Application.Run(New HostWindow(addIn, storeFile))
        End Sub
    End Class

    Private Class HostWindow
        Inherits Form
        Private ReadOnly addInPath As String
        Private ReadOnly app As Outlook.Application
        Private ReadOnly menuBar As New MenuStrip
        Private addIn As Microsoft.Office.Tools.AddIn

        Public Sub New(ByVal addInPath As String, ByVal storeFile As String)
            Me.addInPath = addInPath
            app = New Outlook.Application(storeFile)
            Text = "Outlook (stand-in) - " & storeFile
            Size = New Drawing.Size(640, 400)
            Controls.Add(menuBar)
            MainMenuStrip = menuBar
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            addIn = OfficeStandIn.AddInLoader.Load(Reflection.Assembly.LoadFrom(addInPath), app)
            ' The menu is built once, after the add-in has started, so controls it adds or deletes
            ' later never show, unlike Office, whose menu bar changes at once.
            AddControls(menuBar.Items, app.ActiveExplorer().CommandBars.ActiveMenuBar.Controls)
        End Sub

        Private Sub AddControls(ByVal items As ToolStripItemCollection, ByVal controls As CommandBarControls)
            For Each control As CommandBarControl In controls
                ' Visible is not read, so hidden controls still appear in the menu, unlike Office.
                Dim item As New ToolStripMenuItem(control.Caption)
                Dim popup As CommandBarPopup = TryCast(control, CommandBarPopup)
                If popup IsNot Nothing Then
                    AddControls(item.DropDownItems, popup.Controls)
                Else
                    Dim button As CommandBarButton = CType(control, CommandBarButton)
                    AddHandler item.Click, Sub() button.Execute()
                End If
                items.Add(item)
            Next
        End Sub

        Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
            If addIn IsNot Nothing Then addIn.OnShutdown()
            MyBase.OnFormClosed(e)
        End Sub
    End Class
End Module
