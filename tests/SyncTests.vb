Imports System.Xml.Linq
Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>
''' The sync in both directions and the automatic sync, through the menu and activate_sync,
''' against the test database and the stand-in Outlook store.
''' </summary>
Public Class SyncTests
    ''' <summary>
    ''' Field initializers run before the constructor body, so the database is truncated with
    ''' RESTART IDENTITY first; new rows get ids from 1, e.g. Acme and Ann both get 1 and "Call Ann"
    ''' gets to-do id 4.
    ''' </summary>
    Private ReadOnly app As Outlook.Application = Host.Start()
    Private ReadOnly pg As postgres = Host.Database()

    Public Sub New()
        pg.pg_execute("INSERT INTO crmacct (crmacct_number, crmacct_name) VALUES ('A1', 'Acme')")
        ' Ann is active and owned by admin, Bob is active but owned by carol, and Old is inactive;
        ' with "Only my contacts" only Ann syncs.
        pg.pg_execute("INSERT INTO cntct (cntct_number, cntct_crmacct_id, cntct_first_name, cntct_last_name, cntct_title, cntct_phone, cntct_email, cntct_active, cntct_owner_username) VALUES ('1', 1, 'Ann', 'Smith', 'Buyer', '111', 'ann@acme.example', true, 'admin'), ('2', NULL, 'Bob', 'Jones', NULL, NULL, NULL, true, 'carol'), ('3', NULL, 'Old', 'Gone', NULL, NULL, NULL, false, 'admin')")
        pg.pg_execute("INSERT INTO incdt (incdt_number, incdt_summary) VALUES (10, 'Broken pump')")
        ' "Fix pump", "Quote" and "Visit" link to an incident, an opportunity and an account;
        ' "Bobs job" belongs to the additional user and "Carols job" to nobody synced, so 5 of the
        ' 6 go out.
        pg.pg_execute("INSERT INTO todoitem (todoitem_name, todoitem_description, todoitem_incdt_id, todoitem_ophead_id, todoitem_crmacct_id, todoitem_status, todoitem_due_date, todoitem_notes, todoitem_username) VALUES ('Fix pump', NULL, 1, NULL, NULL, 'N', NULL, NULL, 'admin'), ('Quote', NULL, NULL, 7, NULL, 'P', NULL, NULL, 'admin'), ('Visit', NULL, NULL, NULL, 1, 'D', NULL, NULL, 'admin'), ('Call Ann', 'About the order', NULL, NULL, NULL, 'I', '2027-01-05', 'first notes', 'admin'), ('Bobs job', NULL, NULL, NULL, NULL, 'N', NULL, NULL, 'bob'), ('Carols job', NULL, NULL, NULL, NULL, 'N', NULL, NULL, 'carol')")
        pg.pg_execute("INSERT INTO prjtask (prjtask_number, prjtask_name, prjtask_descrip, prjtask_prj_id, prjtask_status, prjtask_username) VALUES ('PT1', 'Design', 'Draw it', 1, 'O', 'admin')")
        pg.pg_execute("INSERT INTO alarm (alarm_number, alarm_time, alarm_trigger, alarm_event_recipient, alarm_source, alarm_source_id) VALUES ('1', '2027-01-05 10:00', '2027-01-05 09:00', 'carol, admin', 'TODO', 4)")
        Host.SetFolders()
        ThisAddIn.PGadditionaluser = "bob"
        ThisAddIn.PGcontactusersync = "Only my contacts"
        ThisAddIn.PGsyncbackdays = -7
        ThisAddIn.PGsyncemail = False
        ThisAddIn.PGshowstatuswindow = "True"
    End Sub

    ''' <summary>
    ''' Gives the notes of the first to-do with that name, passed as a query parameter.
    ''' </summary>
    Private Function Notes(ByVal todo As String) As String
        Return CStr(pg.pg_query("SELECT todoitem_notes FROM todoitem WHERE todoitem_name = ?", todo).Rows(0)(0))
    End Function

    Private Function Task(ByVal setting As String, ByVal subject As String) As Outlook.TaskItem
        Return Host.Items(setting).Cast(Of Outlook.TaskItem)().Single(Function(t) t.Subject = subject)
    End Function

    <Fact>
    Public Sub xtuple_to_outlook_fills_every_folder_and_a_second_run_only_updates()
        Dim shown As String = Host.Sync("Sync xTuple --> Outlook")
        ' 8 new is the sum of 1 contact, 5 to-dos, 1 project task and 1 alarm on the first run
        ' into empty folders.
        Assert.Equal("xTuple --> Outlook: 1 contacts, 5 to-dos, 1 project tasks, 1 alarms (8 new)", shown)
        Dim ann As Outlook.ContactItem = Host.Items("PGcontactfolder").Cast(Of Outlook.ContactItem)().Single()
        Assert.Equal("Ann|Smith|Buyer|Acme|111|ann@acme.example", String.Join("|", ann.FirstName, ann.LastName, ann.JobTitle, ann.CompanyName, ann.BusinessTelephoneNumber, ann.Email1Address))
        Assert.Equal(Outlook.OlTaskStatus.olTaskNotStarted, Task("PGincidentsfolder", "Fix pump").Status)
        Assert.Equal(Outlook.OlTaskStatus.olTaskWaiting, Task("PGopportunityfolder", "Quote").Status)
        Assert.Equal(Outlook.OlTaskStatus.olTaskDeferred, Task("PGaccountsfolder", "Visit").Status)
        Dim call1 As Outlook.TaskItem = Task("PGtodosfolder", "Call Ann")
        Assert.Equal(Outlook.OlTaskStatus.olTaskInProgress, call1.Status)
        Assert.Equal(New Date(2027, 1, 5), call1.DueDate)
        ' The task body is the description, the divider line and then the notes; carriage returns
        ' are dropped before comparing.
        Assert.Equal("About the order" & vbLf & ThisAddIn.CNSTnotedivider & vbLf & "first notes", call1.Body.Replace(vbCr, ""))
        ' Linked to-dos go to their own folders, so the to-do folder holds only the unlinked ones.
        Assert.Equal({"Bobs job", "Call Ann"}, Host.Items("PGtodosfolder").Cast(Of Outlook.TaskItem)().Select(Function(t) t.Subject).OrderBy(Function(s) s))
        Assert.Equal(Outlook.OlTaskStatus.olTaskInProgress, Task("PGprojecttasksfolder", "PT1 Design").Status)
        Dim alarm As Outlook.TaskItem = Task("PGalarmfolder", "Call Ann")
        Assert.True(alarm.ReminderSet)

        pg.pg_execute("UPDATE cntct SET cntct_phone = '222' WHERE cntct_id = 1")
        ' A second run finds every item already in Outlook and updates them in place, so 0 new,
        ' and the changed phone arrives.
        Assert.Equal("xTuple --> Outlook: 1 contacts, 5 to-dos, 1 project tasks, 1 alarms (0 new)", Host.Sync("Sync xTuple --> Outlook"))
        Assert.Equal("222", Host.Items("PGcontactfolder").Cast(Of Outlook.ContactItem)().Single().BusinessTelephoneNumber)
        Assert.StartsWith(Date.Today.ToShortDateString(), Host.Setting("_status", True))
    End Sub

    <Fact>
    Public Sub All_contacts_brings_the_active_contacts_of_every_owner()
        ' Owner is no longer checked, but the inactive "Old" still stays out.
        ThisAddIn.PGcontactusersync = "All Contacts"
        Host.Sync("Sync xTuple --> Outlook")
        Assert.Equal({"Ann", "Bob"}, Host.Items("PGcontactfolder").Cast(Of Outlook.ContactItem)().Select(Function(c) c.FirstName).OrderBy(Function(s) s))
    End Sub

    <Fact>
    Public Sub outlook_to_xtuple_writes_back_changes_and_stores_each_mail_once()
        ' The OUTLOOK comment type must exist before mails can be stored as comments.
        pg.pg_execute("INSERT INTO cmnttype (cmnttype_name, cmnttype_descrip) VALUES ('OUTLOOK', 'From Outlook')")
        Host.Sync("Sync xTuple --> Outlook")
        Dim ann As Outlook.ContactItem = Host.Items("PGcontactfolder")(0)
        ann.BusinessTelephoneNumber = "333"
        ann.Save()
        Dim call1 As Outlook.TaskItem = Task("PGtodosfolder", "Call Ann")
        ' Text appended after the notes is written back, so the notes become "first notes and
        ' more".
        call1.Body &= " and more"
        call1.Status = Outlook.OlTaskStatus.olTaskComplete
        call1.Save()
        Dim design As Outlook.TaskItem = Task("PGprojecttasksfolder", "PT1 Design")
        design.Body &= "sketch done"
        design.Status = Outlook.OlTaskStatus.olTaskComplete
        design.Save()
        ' Adds a mail to the Inbox in the store file; the sender address differs from Ann's only
        ' in case, yet the comment below is tied to source T with id 1.
        Host.EditStore(Sub(doc) doc.Root.Element("folder").Elements("folder").Single(Function(f) CStr(f.Attribute("name")) = "Inbox").Add(
            New XElement("item", New XAttribute("type", "olMailItem"), New XElement("Subject", "Order"), New XElement("Body", "Two pumps"), New XElement("SenderEmailAddress", "ANN@acme.example"), New XElement("ReceivedTime", Date.Now.ToString("s")))))
        ThisAddIn.PGsyncemail = True
        ThisAddIn.PGemailaccount = "Personal Folders"
        ThisAddIn.PGshowstatuswindow = "False"

        ' With the status window off, Sync gives Nothing.
        Assert.Null(Host.Sync("Sync Outlook --> xTuple"))
        Assert.Equal("", ThisAddIn.PGerror)
        Assert.Equal("333", pg.pg_query("SELECT cntct_phone FROM cntct WHERE cntct_id = 1").Rows(0)(0))
        Assert.Equal("first notes and more", Notes("Call Ann"))
        ' Completing in Outlook sets status C and today's completed date in xTuple.
        Assert.Equal(1, pg.pg_query("SELECT 1 FROM todoitem WHERE todoitem_name = 'Call Ann' AND todoitem_status = 'C' AND todoitem_completed_date = current_date").Rows.Count)
        Assert.Equal("C", pg.pg_query("SELECT prjtask_status FROM prjtask").Rows(0)(0))
        ' A second run must not add the mail again: only two comments exist, the mail once and the
        ' project task's new body text as a TA comment.
        Host.Sync("Sync Outlook --> xTuple")
        Dim comments As DataTable = pg.pg_query("SELECT comment_source, comment_source_id, comment_user, comment_text FROM comment JOIN cmnttype ON (comment_cmnttype_id = cmnttype_id) WHERE cmnttype_name = 'OUTLOOK' ORDER BY comment_source")
        Assert.Equal({"T|1|admin|Order" & vbLf & "Two pumps", "TA|1|admin|sketch done"}, comments.Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray).Replace(vbCr, "")))
    End Sub

    <Fact>
    Public Sub Notes_stay_when_the_divider_is_gone_and_old_changes_stay_behind_the_cutoff()
        Host.Sync("Sync xTuple --> Outlook")
        Dim call1 As Outlook.TaskItem = Task("PGtodosfolder", "Call Ann")
        ' Without the divider the body is no longer read as notes, so the notes stay as they were.
        call1.Body = "no divider any more"
        call1.Save()
        Dim ann As Outlook.ContactItem = Host.Items("PGcontactfolder")(0)
        ann.BusinessTelephoneNumber = "444"
        ann.Save()
        ' The contact's change time is set 8 days back, beyond the 7-day sync-back cutoff, so the
        ' phone "444" is not written back.
        Host.EditStore(Sub(doc) doc.Descendants("FirstName").Single().Parent.SetElementValue("LastModificationTime", Date.Today.AddDays(-8).ToString("s")))
        Host.Sync("Sync Outlook --> xTuple")
        Assert.Equal("first notes", Notes("Call Ann"))
        Assert.Equal("111", pg.pg_query("SELECT cntct_phone FROM cntct WHERE cntct_id = 1").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub Mail_without_the_OUTLOOK_comment_type_is_reported_not_stored()
        ' No OUTLOOK comment type exists in this test, so the mail must raise an error naming it
        ' and no comment row is written.
        Host.EditStore(Sub(doc) doc.Root.Element("folder").Elements("folder").Single(Function(f) CStr(f.Attribute("name")) = "Inbox").Add(
            New XElement("item", New XAttribute("type", "olMailItem"), New XElement("Subject", "Hi"), New XElement("SenderEmailAddress", "ann@acme.example"), New XElement("ReceivedTime", Date.Now.ToString("s")))))
        ThisAddIn.PGsyncemail = True
        ThisAddIn.PGemailaccount = "Personal Folders"
        Host.Sync("Sync Outlook --> xTuple")
        Assert.Contains("OUTLOOK", ThisAddIn.PGerror)
        Assert.Equal(0, pg.pg_query("SELECT 1 FROM comment").Rows.Count)
    End Sub

    <Fact>
    Public Sub An_unset_folder_is_skipped_and_a_missing_one_fails_alone()
        ' An empty folder setting is skipped; the missing accounts folder fails by itself, so "Fix
        ' pump" and "Visit" drop out and 5 to-dos become 3.
        ThisAddIn.PGincidentsfolder = ""
        ThisAddIn.PGaccountsfolder = "Personal Folders\Gone"
        Dim shown As String = Host.Sync("Sync xTuple --> Outlook")
        Assert.StartsWith("xTuple --> Outlook: 1 contacts, 3 to-dos", shown)
        Assert.Equal("Personal Folders\Gone: the folder could not be found", ThisAddIn.PGerror)
    End Sub

    <Fact>
    Public Sub start_syncs_once_at_load_and_auto_again_every_interval()
        ' In start mode activate_sync syncs once; Bob becomes admin's contact afterwards, but
        ' after 1.5 seconds the folder still holds only Ann.
        ThisAddIn.PGhowtoactivate = "start"
        ThisAddIn.activate_sync()
        Host.WaitFor(Function() Host.Items("PGcontactfolder").Count = 1)
        pg.pg_execute("UPDATE cntct SET cntct_owner_username = 'admin'")
        Threading.Thread.Sleep(1500)
        Application.DoEvents()
        Assert.Equal(1, Host.Items("PGcontactfolder").Count)

        ' In auto mode with a time of "0.01" the sync repeats: Bob arrives first, and once every
        ' contact is made active Old arrives too.
        ThisAddIn.PGhowtoactivate = "auto"
        ThisAddIn.PGtime = "0.01"
        ThisAddIn.activate_sync()
        Host.WaitFor(Function() Host.Items("PGcontactfolder").Count = 2)
        pg.pg_execute("UPDATE cntct SET cntct_active = true")
        Host.WaitFor(Function() Host.Items("PGcontactfolder").Count = 3)
        ThisAddIn.PGhowtoactivate = "manual"
    End Sub
End Class
