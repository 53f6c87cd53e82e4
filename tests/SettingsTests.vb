Imports Microsoft.Office.Core
Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>
''' Loading the add-in, the settings dialog and the About box, through the menu.
''' </summary>
Public Class SettingsTests
    ''' <summary>
    ''' Passed when no Yes/No box is expected; if one appears, Dequeue on the empty queue throws
    ''' inside the timer tick.
    ''' </summary>
    Private Shared ReadOnly None As DialogResult() = {}
    ''' <summary>
    ''' xUnit builds a new instance for each test, so this initializer gives every test a cleared
    ''' hive, blank add-in fields and a new store file.
    ''' </summary>
    Private ReadOnly app As Outlook.Application = Host.Start()

    ''' <summary>
    ''' Uses the same environment variables and fallbacks as Host.Database, so the dialog targets
    ''' the test database; the password is a parameter so that tests can pass a wrong or blank one.
    ''' </summary>
    Private Shared Sub FillLogin(ByVal form As Form, ByVal password As String)
        Ui.Find(Of TextBox)(form, "TBserver").Text = Host.Env("PGHOST", "127.0.0.1")
        Ui.Find(Of TextBox)(form, "TBport").Text = Host.Env("PGPORT", "5432")
        Ui.Find(Of TextBox)(form, "TBdatabase").Text = Host.Env("PGDATABASE", "xtuple")
        Ui.Find(Of TextBox)(form, "TBusername").Text = Host.Env("PGUSER", "admin")
        Ui.Find(Of TextBox)(form, "TBpassword").Text = password
    End Sub

    <Fact>
    Public Sub load_reads_the_settings_and_adds_the_xTuple_menu()
        ' The values are written before the add-in loads, so the assertions below show what
        ' loading reads: the password is stored encrypted under "_silicone" and must come back as
        ' "s3cret".
        Dim r As New registry
        r.write_registry_valye(Host.Hive, "_server", "db.example", False)
        r.write_registry_valye(Host.Hive, "_silicone", r.EncryptString128Bit("s3cret", "ENCRYPTION_KEY_PLACEHOLDER"), False)
        r.write_registry_valye(Host.Hive, "_syncbackdays", "-3", False)
        r.write_registry_valye(Host.Hive, "_EmailOn", "True", False)
        r.write_registry_valye(Host.Hive, "_contactusersync", "All Contacts", False)
        ' A separate AppDomain is used because Host.Start loads the add-in only once per domain;
        ' here the load runs again with fresh statics and reads the values just written.
        Dim setup As New AppDomainSetup()
        setup.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory
        Dim domain As AppDomain = AppDomain.CreateDomain("Outlook", Nothing, setup)
        domain.SetData("store", Host.NewStoreFile())
        domain.DoCallBack(AddressOf LoadAddIn)
        ' The popup caption comes first, then the captions of its controls in menu order.
        Assert.Equal("xTuple|xTuple Settings|About|Activate|Sync xTuple --> Outlook|Sync Outlook --> xTuple", domain.GetData("menu"))
        ' "manual" is the last field although no "_howtoactivate" value was written, so it is the
        ' value when that setting is absent.
        Assert.Equal("db.example|s3cret|-3|True|All Contacts|manual", domain.GetData("settings"))
        AppDomain.Unload(domain)
    End Sub

    ''' <summary>
    ''' Runs inside the other domain and returns its results only as strings joined with "|",
    ''' through SetData.
    ''' </summary>
    Private Shared Sub LoadAddIn()
        Dim outlook As New Outlook.Application(CStr(AppDomain.CurrentDomain.GetData("store")))
        OfficeStandIn.AddInLoader.Load(GetType(ThisAddIn).Assembly, outlook)
        Dim popup As CommandBarPopup = CType(outlook.ActiveExplorer().CommandBars.ActiveMenuBar.FindControl(, , "xTuple Menu", True, True), CommandBarPopup)
        AppDomain.CurrentDomain.SetData("menu", popup.Caption & "|" & String.Join("|", popup.Controls.Cast(Of CommandBarControl)().Select(Function(c) c.Caption)))
        AppDomain.CurrentDomain.SetData("settings", String.Join("|", ThisAddIn.PGserver, ThisAddIn.PGpass, ThisAddIn.PGsyncbackdays, ThisAddIn.PGsyncemail, ThisAddIn.PGcontactusersync, ThisAddIn.PGhowtoactivate))
    End Sub

    <Fact>
    Public Sub login_save_stores_the_settings_with_the_password_encrypted()
        Dim run As Ui = Ui.Click("xTuple Settings", None, Sub(f)
                                                             FillLogin(f, "pa ss")
                                                             Ui.Press(f, "BTok")
                                                         End Sub)
        Assert.Equal("Connection saved", run.Messages(0))
        Assert.Equal(Host.Env("PGHOST", "127.0.0.1"), Host.Setting("_server"))
        ' The stored value must not hold the plain password anywhere as a substring.
        Assert.DoesNotContain("pa ss", Host.Setting("_silicone"))
        Dim opened As String = Nothing
        ' Any exception from decrypting with this key leaves opened as Nothing, which passes the
        ' next assertion the same as a different result.
        Try
            opened = New registry().DecryptString128Bit(Host.Setting("_silicone"), "ENCRYPTION_KEY_PLACEHOLDER")
        Catch ex As Exception
        End Try
        Assert.NotEqual("pa ss", opened)
        Dim db As String = "", server As String = "", port As String = "", user As String = "", pass As String = "", time As String = ""
        Dim enhanced, ssl As Boolean
        ' The assertion expects the registry class to hand back the decrypted password through
        ' pass.
        Call New registry().set_pg_values(db, server, port, enhanced, ssl, user, pass, time)
        Assert.Equal("pa ss", pass)
    End Sub

    ''' <summary>
    ''' The password "  " holds only spaces, and it is refused like an empty one; the failed save
    ''' writes no server.
    ''' </summary>
    <Fact>
    Public Sub Login_save_refuses_an_empty_field_and_stores_nothing()
        Dim run As Ui = Ui.Click("xTuple Settings", None, Sub(f)
                                                             FillLogin(f, "  ")
                                                             Ui.Press(f, "BTok")
                                                         End Sub)
        Assert.Equal("Please fill in all credentials before continuing.", run.Messages(0))
        Assert.Null(Host.Setting("_server"))
    End Sub

    <Fact>
    Public Sub Login_save_with_another_database_recreates_the_folders_only_when_confirmed_twice()
        ' The server and database are set to differ from what FillLogin enters, so saving asks
        ' whether to switch databases; the contact folder holds one saved item so that its loss
        ' can be seen.
        ThisAddIn.PGserver = "old.example"
        ThisAddIn.PGdb = "olddb"
        Call New myoutlook().create_folder("Personal Folders", "xTupleContacts", Outlook.OlDefaultFolders.olFolderContacts)
        ThisAddIn.PGcontactfolder = "Personal Folders\xTupleContacts"
        Dim contacts As Outlook.MAPIFolder = New myoutlook().find_folder(ThisAddIn.PGcontactfolder)
        contacts.Items.Add(Outlook.OlItemType.olContactItem).Save()
        Dim save As Action(Of Form) = Sub(f)
                                          FillLogin(f, "admin")
                                          Ui.Press(f, "BTok")
                                      End Sub

        ' Answers Yes to the first question and No to the second: the old server stays and the
        ' folder keeps its one item.
        Ui.Click("xTuple Settings", {DialogResult.Yes, DialogResult.No}, save)
        Assert.Equal("old.example", ThisAddIn.PGserver)
        Assert.Equal(1, New myoutlook().find_folder(ThisAddIn.PGcontactfolder).Items.Count)

        ' With both questions answered Yes, the settings are saved and the folder comes back empty
        ' but still holds contacts.
        Dim run As Ui = Ui.Click("xTuple Settings", {DialogResult.Yes, DialogResult.Yes}, save)
        Assert.Contains("Connection saved", run.Messages)
        Assert.Equal(Host.Env("PGHOST", "127.0.0.1"), ThisAddIn.PGserver)
        Dim recreated As Outlook.MAPIFolder = New myoutlook().find_folder(ThisAddIn.PGcontactfolder)
        Assert.Equal(0, recreated.Items.Count)
        Assert.Equal(Outlook.OlItemType.olContactItem, recreated.DefaultItemType)
    End Sub

    <Fact>
    Public Sub test_connection_says_success_or_the_reason_of_the_failure()
        ' Test connection only reports a result: success gives "Success!!", while a wrong password
        ' gives a message starting with "Failure: " and leaves the reason in PGerror.
        Dim ok As Ui = Ui.Click("xTuple Settings", None, Sub(f)
                                                             FillLogin(f, Host.Env("PGPASSWORD", "admin"))
                                                             Ui.Press(f, "BTtestconnection")
                                                         End Sub)
        Assert.Equal("Success!!", ok.Messages(0))
        Dim wrong As Ui = Ui.Click("xTuple Settings", None, Sub(f)
                                                                FillLogin(f, "wrong")
                                                                Ui.Press(f, "BTtestconnection")
                                                            End Sub)
        Assert.StartsWith("Failure: ", wrong.Messages(0))
        Assert.Contains("password", ThisAddIn.PGerror)
    End Sub

    <Fact>
    Public Sub each_folder_save_creates_its_folder_under_the_store()
        ' Each row holds the tree view, the create button, the folder name made under "Personal
        ' Folders" and the registry value that must name it; row 0 is the only contacts folder,
        ' all others hold tasks.
        Dim folders As String(,) = {{"TVfolders", "BTcreateuse", "xTupleContacts", "_contactfolder"}, {"TVincidents", "BTcreateincidentfolder", "xTupleIncidents", "_incidentsfolder"}, {"TVaccounts", "BTcreateaccounts", "xTupleAccounts", "_accountsfolder"}, {"TVopportunities", "BTcreateopportunities", "xTupleOpportunity", "_opportunityfolder"}, {"TValarms", "BTcreatealarms", "xTupleAlarms", "_alarmsfolder"}, {"TVtodos", "BTtodos", "xTupleToDos", "_todosunassignedfolder"}, {"TVprojects", "BTprojects", "xTupleProjectTasks", "_projecttaskfolder"}}
        For i As Integer = 0 To folders.GetLength(0) - 1
            ' Declared inside the loop, so each lambda captures its own row's tree and button.
            Dim tree As String = folders(i, 0), button As String = folders(i, 1), path As String = "Personal Folders\" & folders(i, 2)
            Dim run As Ui = Ui.Click("xTuple Settings", None, Sub(f)
                                                                 Dim view As TreeView = Ui.Find(Of TreeView)(f, tree)
                                                                 view.SelectedNode = view.Nodes("Personal Folders")
                                                                 Ui.Press(f, button)
                                                             End Sub)
            Assert.Equal("Current sync folder set to: " & path, run.Messages(0))
            Assert.Equal(path, Host.Setting(folders(i, 3)))
            Dim itemType As Outlook.OlItemType = If(i = 0, Outlook.OlItemType.olContactItem, Outlook.OlItemType.olTaskItem)
            ' get_folder gives the folder's name when the path exists and holds the given item
            ' type.
            Assert.Equal(folders(i, 2), New myoutlook().get_folder(path, itemType))
        Next
    End Sub

    <Fact>
    Public Sub Get_folder_gives_nothing_for_a_missing_folder_or_one_of_another_type()
        Dim folders As New myoutlook
        ' Each mismatch gives "": the wrong item type, a missing folder and an unknown store.
        Assert.Equal("Contacts", folders.get_folder("Personal Folders\Contacts", Outlook.OlItemType.olContactItem))
        Assert.Equal("", folders.get_folder("Personal Folders\Contacts", Outlook.OlItemType.olTaskItem))
        Assert.Equal("", folders.get_folder("Personal Folders\Missing", Outlook.OlItemType.olContactItem))
        Assert.Equal("", folders.get_folder("No Store\Contacts", Outlook.OlItemType.olContactItem))
    End Sub

    <Fact>
    Public Sub sync_and_email_options_are_stored_and_read_back()
        ' Steps run one per timer tick on the topmost modal form, and the next tick after the last
        ' step closes it; here Button1 is pressed in the first step and Button2 in the second.
        Ui.Click("xTuple Settings", None, Sub(f)
                                              Ui.Find(Of RadioButton)(f, "RBstart").Checked = True
                                              Ui.Find(Of TextBox)(f, "TBtime").Text = "5"
                                              Ui.Find(Of TextBox)(f, "TBsyncbackdays").Text = "-3"
                                              Ui.Find(Of TextBox)(f, "TBadditionaluser").Text = "bob"
                                              Ui.Find(Of CheckBox)(f, "CBshowstatuswindow").Checked = False
                                              Ui.Find(Of ComboBox)(f, "CBcontactsync").SelectedIndex = 0
                                              Ui.Press(f, "Button1")
                                          End Sub, Sub(f)
                                                       Ui.Find(Of CheckBox)(f, "CBsyncemail").Checked = True
                                                       Ui.Find(Of ComboBox)(f, "CMBemailaccount").SelectedItem = "Personal Folders"
                                                       Ui.Press(f, "Button2")
                                                   End Sub)
        ' The settings saved by both buttons are checked in the registry; the time and additional
        ' user are checked only when the dialog reads them back below.
        Assert.Equal("start", Host.Setting("_howtoactivate"))
        Assert.Equal("-3", Host.Setting("_syncbackdays"))
        Assert.Equal("False", Host.Setting("_showstatuswindow"))
        Assert.Equal("True", Host.Setting("_EmailOn"))
        Assert.Equal("Personal Folders", Host.Setting("_EmailAccount"))
        Dim shown As String = Nothing
        ' Reopening the dialog shows what it loads from settings; Booleans join as "True" and
        ' "False" and the index as "0".
        Ui.Click("xTuple Settings", None, Sub(f) shown = String.Join("|", Ui.Find(Of RadioButton)(f, "RBstart").Checked, Ui.Find(Of TextBox)(f, "TBtime").Text, Ui.Find(Of TextBox)(f, "TBsyncbackdays").Text, Ui.Find(Of TextBox)(f, "TBadditionaluser").Text, Ui.Find(Of CheckBox)(f, "CBshowstatuswindow").Checked, Ui.Find(Of ComboBox)(f, "CBcontactsync").SelectedIndex, Ui.Find(Of CheckBox)(f, "CBsyncemail").Checked, Ui.Find(Of ComboBox)(f, "CMBemailaccount").SelectedItem))
        Assert.Equal("True|5|-3|bob|False|0|True|Personal Folders", shown)
    End Sub

    <Fact>
    Public Sub system_status_shows_status_expiry_and_activation()
        ' The status is written encrypted, and the dialog shows it decrypted, with the expiry date
        ' as given, the inactive state for id "0" and the last error.
        Call New registry().write_registry_valye(Host.Hive, "_status", "Last sync: 3 contacts", True)
        ThisAddIn.PGexpirationDate = "1/2/2027"
        ThisAddIn.PGregistrationid = "0"
        ThisAddIn.PGerror = "boom"
        Dim shown As String = Nothing
        Ui.Click("xTuple Settings", None, Sub(f) shown = String.Join("|", Ui.Find(Of Label)(f, "LBprocessmessage").Text, Ui.Find(Of Label)(f, "LBexpiration").Text, Ui.Find(Of Label)(f, "LBsoftwareactivated").Text, Ui.Find(Of Label)(f, "LBlasterror").Text))
        Assert.Equal("Last sync: 3 contacts|Product Expiration Date: 1/2/2027|This product has not yet been activated|Last processing error: boom", shown)
    End Sub

    <Fact>
    Public Sub about_shows_the_assembly_version()
        Dim shown As String = Nothing
        ' Looks only among the form's direct child controls, not nested ones.
        Ui.Click("About", None, Sub(f) shown = f.Controls.Cast(Of Control)().Single(Function(c) c.Name = "LabelVersion").Text)
        Assert.Equal("Version 2.0.0.0", shown)
    End Sub
End Class
