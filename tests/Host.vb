Imports System.IO
Imports System.Xml.Linq
Imports System.Reflection
Imports Microsoft.Office.Core
Imports Outlook = Microsoft.Office.Interop.Outlook

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The add-in loaded once into a stand-in Outlook as the stand-in host loads it; each test starts
''' with an empty store, no settings and, through Ui, a user who answers the dialogs.
''' </summary>
Public Module Host
    Public Const Hive As String = ThisAddIn.CNSTregistryhive
    Private menuBar As CommandBar
    Public StoreFile As String

    Public Function Start() As Outlook.Application
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(Hive, False)
        For Each name As String In {"PGserver", "PGdb", "PGport", "PGuser", "PGpass", "PGerror", "PGcontactfolder", "PGincidentsfolder", "PGaccountsfolder", "PGopportunityfolder", "PGtodosfolder", "PGprojecttasksfolder", "PGalarmfolder", "PGadditionaluser", "PGemailaccount"}
            GetType(ThisAddIn).GetField(name).SetValue(Nothing, "")
        Next
        StoreFile = NewStoreFile()
        Dim app As New Outlook.Application(StoreFile)
        If menuBar Is Nothing Then
            OfficeStandIn.AddInLoader.Load(GetType(ThisAddIn).Assembly, app)
            menuBar = app.ActiveExplorer().CommandBars.ActiveMenuBar
        End If
        ThisAddIn.trustedapp = app
        Return app
    End Function

    Public Function NewStoreFile() As String
        Dim file As String = Path.GetTempFileName()
        IO.File.Delete(file)
        Return file
    End Function

    Public Function Setting(ByVal name As String, Optional ByVal encrypted As Boolean = False) As String
        Return New registry().read_registry_value(Hive, name, Nothing, encrypted)
    End Function

    Public Function Menu(ByVal caption As String) As CommandBarButton
        Dim popup As CommandBarPopup = CType(menuBar.FindControl(, , "xTuple Menu", True, True), CommandBarPopup)
        Return popup.Controls.Cast(Of CommandBarButton)().Single(Function(b) b.Caption = caption)
    End Function

    ''' <summary>Points the add-in at the test database, emptied.</summary>
    Public Function Database() As postgres
        ThisAddIn.PGserver = Env("PGHOST", "127.0.0.1")
        ThisAddIn.PGport = Env("PGPORT", "5432")
        ThisAddIn.PGdb = Env("PGDATABASE", "xtuple")
        ThisAddIn.PGuser = Env("PGUSER", "admin")
        ThisAddIn.PGpass = Env("PGPASSWORD", "admin")
        Dim pg As New postgres
        pg.pg_execute("TRUNCATE comment, cmnttype, alarm, prjtask, todoitem, incdt, cntct, crmacct RESTART IDENTITY")
        Return pg
    End Function

    ''' <summary>Creates the seven sync folders under "Personal Folders" and sets them.</summary>
    Public Sub SetFolders()
        Dim folders As New myoutlook
        For Each name As String In {"PGcontactfolder", "PGincidentsfolder", "PGaccountsfolder", "PGopportunityfolder", "PGtodosfolder", "PGprojecttasksfolder", "PGalarmfolder"}
            folders.create_folder("Personal Folders", name, If(name = "PGcontactfolder", Outlook.OlDefaultFolders.olFolderContacts, Outlook.OlDefaultFolders.olFolderTasks))
            GetType(ThisAddIn).GetField(name).SetValue(Nothing, "Personal Folders\" & name)
        Next
    End Sub

    Public Function Items(ByVal setting As String) As List(Of Object)
        Dim path As String = CStr(GetType(ThisAddIn).GetField(setting).GetValue(Nothing))
        Return New myoutlook().find_folder(path).Items.Cast(Of Object)().ToList()
    End Function

    ''' <summary>Changes the store file as a user of Outlook would, and has Outlook read it again.</summary>
    Public Sub EditStore(ByVal edit As Action(Of XDocument))
        Dim doc As XDocument = XDocument.Load(StoreFile)
        edit(doc)
        doc.Save(StoreFile)
        ThisAddIn.trustedapp = New Outlook.Application(StoreFile)
    End Sub

    ''' <summary>
    ''' Runs the menu item and waits for the sync to write its status; gives the text of the
    ''' status window, or Nothing when no window is shown.
    ''' </summary>
    Public Function Sync(ByVal caption As String) As String
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Hive).DeleteValue("_status", False)
        Menu(caption).Execute()
        WaitFor(Function() Setting("_status", True) IsNot Nothing)
        Dim window As Form = Application.OpenForms.Cast(Of Form)().SingleOrDefault(Function(f) f.Name = "Progress")
        If window Is Nothing Then Return Nothing
        Dim shown As String = window.Controls(0).Text
        window.Close()
        Return shown
    End Function

    Public Sub WaitFor(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 20)
        Dim until As Date = Date.Now.AddSeconds(seconds)
        While Not done() AndAlso Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.True(done(), "timed out")
    End Sub

    Public Function Env(ByVal name As String, ByVal fallback As String) As String
        Return If(Environment.GetEnvironmentVariable(name), fallback)
    End Function
End Module

''' <summary>
''' Clicks a menu item and, while the dialog that it opens is modal, runs each step on it, then
''' closes it. Message boxes are read and answered: Yes/No ones from the given answers, others OK.
''' </summary>
Public Class Ui
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly answers As Queue(Of DialogResult)
    Private ReadOnly steps As Queue(Of Action(Of Form))
    Private busy As Boolean

    Private Sub New(ByVal answers As DialogResult(), ByVal steps As Action(Of Form)())
        Me.answers = New Queue(Of DialogResult)(answers)
        Me.steps = New Queue(Of Action(Of Form))(steps)
    End Sub

    Public Shared Function Click(ByVal caption As String, ByVal answers As DialogResult(), ByVal ParamArray steps As Action(Of Form)()) As Ui
        Dim driver As New Ui(answers, steps)
        Using timer As New Timer()
            timer.Interval = 50
            AddHandler timer.Tick, AddressOf driver.Tick
            timer.Start()
            Host.Menu(caption).Execute()
        End Using
        Return driver
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim forms As Form() = Application.OpenForms.Cast(Of Form)().ToArray()
        Dim box As Form = forms.LastOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
        If box IsNot Nothing Then
            Dim field As Func(Of String, Object) = Function(name) box.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
            Messages.Add(CStr(field("msgbox_text")))
            box.DialogResult = If(CType(field("msgbox_buttons"), MessageBoxButtons) = MessageBoxButtons.YesNo, answers.Dequeue(), DialogResult.OK)
            Return
        End If
        Dim dialog As Form = forms.LastOrDefault(Function(f) f.Modal)
        If dialog Is Nothing OrElse busy Then Return
        busy = True
        ' Posted, so that Tick returns and can answer the message boxes that the step shows.
        dialog.BeginInvoke(New Action(Sub()
                                          Try
                                              If steps.Count > 0 Then steps.Dequeue()(dialog) Else dialog.Close()
                                          Finally
                                              busy = False
                                          End Try
                                      End Sub))
    End Sub

    Public Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>Brings the button's tab pages to the front, outer first as a user must, and clicks it.</summary>
    Public Shared Sub Press(ByVal form As Form, ByVal name As String)
        Dim button As Button = Find(Of Button)(form, name)
        Dim pages As New Stack(Of TabPage)
        Dim parent As Control = button.Parent
        While parent IsNot form
            If TypeOf parent Is TabPage Then pages.Push(CType(parent, TabPage))
            parent = parent.Parent
        End While
        For Each page As TabPage In pages
            CType(page.Parent, TabControl).SelectedTab = page
        Next
        button.PerformClick()
    End Sub
End Class
