Imports Microsoft.Office.Interop

''' <summary>
''' The sync and its status window. The mode "auto" syncs xTuple --> Outlook, "manual" Outlook -->
''' xTuple, and "" is activate_sync's automatic sync, which runs xTuple --> Outlook once and, while
''' PGhowtoactivate is "auto", again every PGtime minutes. Timer1 runs the sync on the thread that
''' owns Outlook whether or not the window is shown.
''' </summary>
Public Class Progress
    ''' <summary>
    ''' Example: xTuple status "I" sits at index 1, olTaskInProgress; a null status is "", whose
    ''' IndexOf is 0, and an unknown letter gives -1, which the callers raise to 0,
    ''' olTaskNotStarted.
    ''' </summary>
    Const CNSTtodostatus As String = "NICPD" ' xTuple's letter for each Outlook.OlTaskStatus, in order
    ''' <summary>
    ''' Same scheme for project tasks: "P" 0, "O" 1, "C" 2. Outlook statuses 3 and 4 have no letter
    ''' here, so projecttasks_to_xtuple keeps xTuple's stored status for them.
    ''' </summary>
    Const CNSTprojectstatus As String = "POC"
    ''' <summary>
    ''' Shared by all instances. The constructor stops the previous instance's timer before
    ''' replacing it, and Timer1_Tick reschedules only the instance still held here.
    ''' </summary>
    Private Shared automatic As Progress
    Private ReadOnly mode As String
    Private ReadOnly folders As New myoutlook
    ''' <summary>
    ''' A new holder per run; its connection opens on the first query and run_sync closes it in
    ''' Finally.
    ''' </summary>
    Private pg As postgres
    ''' <summary>
    ''' Items that get_item created during the current run, shown as "(n new)" in the summary.
    ''' </summary>
    Private added As Integer
    ''' <summary>
    ''' Cache for outlook_comment_type: Nothing means not looked up yet in this run, DBNull means
    ''' looked up and missing, anything else is the id.
    ''' </summary>
    Private commenttype As Object

    Sub New(ByVal mode As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.mode = mode
        ' Only one automatic sync runs: a new one replaces the one started before.
        If mode = "" Then
            If automatic IsNot Nothing Then automatic.Timer1.Stop()
            automatic = Me
        End If
        ' The sync never runs inside the constructor; the first tick starts it on the form's
        ' thread.
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stopped first so that the next automatic run is scheduled only after this one ends, with
        ' an interval read from the settings at that moment.
        Timer1.Stop()
        ' The automatic sync ends when the settings turn it off.
        If mode = "" AndAlso ThisAddIn.PGhowtoactivate <> "auto" AndAlso ThisAddIn.PGhowtoactivate <> "start" Then
            Dispose()
            Return
        End If
        run_sync()
        ' An instance replaced in the constructor is no longer held in automatic, so it does not
        ' restart.
        If mode = "" AndAlso ThisAddIn.PGhowtoactivate = "auto" AndAlso automatic Is Me Then
            ' Example: PGtime "15" gives 15 minutes, an interval of 900000 ms; a non-numeric
            ' PGtime falls back to PGdefaulttime, and "0" is raised to 1 ms because a timer
            ' interval must be above zero.
            Dim minutes As Double = Val(If(IsNumeric(ThisAddIn.PGtime), ThisAddIn.PGtime, ThisAddIn.PGdefaulttime))
            Timer1.Interval = CInt(Math.Max(1, minutes * 60000))
            Timer1.Start()
        ElseIf Not Visible Then
            Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Ends with a one-line summary in the window and in the registry value _status; failures go
    ''' into PGerror.
    ''' </summary>
    Private Sub run_sync()
        Dim summary As String
        ' Errors, the new-item count and the comment type cache belong to one run, so each starts
        ' empty.
        ThisAddIn.PGerror = ""
        added = 0
        commenttype = Nothing
        pg = New postgres
        Try
            show_step("Connecting to xTuple...")
            ' Opens the connection before any folder is touched, so an unreachable server or bad
            ' credentials end in the "failed" summary instead of one error per folder.
            pg.pg_query("SELECT 1")
            If mode = "manual" Then
                summary = "Outlook --> xTuple: " & sync_to_xtuple()
            Else
                summary = "xTuple --> Outlook: " & sync_to_outlook()
            End If
        Catch ex As Exception
            add_error(ex.Message)
            summary = "Sync " & If(mode = "manual", "Outlook --> xTuple", "xTuple --> Outlook") & " failed"
        Finally
            ' Runs on success and failure alike, so the connection that pg_command keeps open ends
            ' with the run.
            pg.pg_close()
        End Try
        If ThisAddIn.PGerror <> "" Then summary &= ". Errors: " & ThisAddIn.PGerror
        show_step(summary)
        Dim r1 As New registry
        ' Written encrypted, so it must be read back with encrypted = True; the timestamp uses the
        ' current culture's format.
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_status", DateTime.Now.ToString() & " " & summary, True)
    End Sub

    Private Sub show_step(ByVal text As String)
        LBstatus.Text = text
        LBstatus.Refresh()
    End Sub

    Private Sub add_error(ByVal text As String)
        ThisAddIn.PGerror = If(ThisAddIn.PGerror = "", text, ThisAddIn.PGerror & "; " & text)
    End Sub

    ''' <summary>
    ''' Runs work on the folder at path; an empty path is skipped, and a folder that is missing or
    ''' of another type is a failure for that folder only.
    ''' </summary>
    Private Function sync_folder(ByVal path As String, ByVal itemtype As Outlook.OlItemType, ByVal work As Func(Of Outlook.MAPIFolder, Integer)) As Integer
        ' An unconfigured folder counts 0 and adds no error.
        If String.IsNullOrEmpty(path) Then Return 0
        Try
            ' get_folder returns "" both for a missing folder and for one whose default item type
            ' differs, such as a contact folder configured as a task folder.
            If folders.get_folder(path, itemtype) = "" Then Throw New Exception("the folder could not be found")
            show_step("Synchronizing " & path & "...")
            ' Items that work saved before an exception stay saved, but the folder then reports 0
            ' in the summary.
            Return work(folders.find_folder(path))
        Catch ex As Exception
            add_error(path & ": " & ex.Message)
            Return 0
        End Try
    End Function

    Private Shared Function field_text(ByVal value As Object) As String
        ' DBNull becomes ""; any other value is converted to text and stripped of surrounding
        ' spaces.
        Return If(IsDBNull(value), "", CStr(value).Trim)
    End Function

    Private Shared Function day(ByVal value As Object) As Date
        ' A null date becomes 1/1/4501, the value Outlook uses for a task date of None.
        Return If(IsDBNull(value), #1/1/4501#, CDate(value))
    End Function

    ''' <summary>
    ''' The text below divider in body, or Nothing when the divider is gone.
    ''' </summary>
    Private Shared Function below(ByVal body As String, ByVal divider As String) As String
        ' Only the first occurrence of the divider counts.
        Dim at As Integer = body.IndexOf(divider)
        If at < 0 Then Return Nothing
        ' Only the line breaks right after the divider are dropped. Example: "desc" & vbCrLf &
        ' divider & vbCrLf & "notes" gives "notes"; a divider at the very end gives "".
        Return body.Substring(at + divider.Length).TrimStart(CChar(vbCr), CChar(vbLf))
    End Function

    ''' <summary>
    ''' The folder's items by the xTupleID user property that ties each to its xTuple row.
    ''' </summary>
    Private Shared Function linked_items(ByVal folder As Outlook.MAPIFolder) As Dictionary(Of String, Object)
        ' Keys are the ids as text; items without the property are left out.
        Dim found As New Dictionary(Of String, Object)
        For Each item As Object In folder.Items
            Dim id As Object = item.UserProperties.Find("xTupleID")
            ' Two items with the same id keep only the one seen last.
            If id IsNot Nothing Then found(CStr(id.Value)) = item
        Next
        Return found
    End Function

    Private Function get_item(ByVal linked As Dictionary(Of String, Object), ByVal folder As Outlook.MAPIFolder, ByVal id As Object, ByVal itemtype As Outlook.OlItemType) As Object
        Dim item As Object = Nothing
        ' An id with no linked item gets a new item carrying that id; it is stored only when the
        ' caller calls Save after filling it in.
        If Not linked.TryGetValue(CStr(id), item) Then
            item = folder.Items.Add(itemtype)
            item.UserProperties.Add("xTupleID", Outlook.OlUserPropertyType.olText).Value = CStr(id)
            added += 1
        End If
        Return item
    End Function

    ''' <summary>
    ''' The four to-do folders, in the order of todoitem_kind: incident, opportunity, account, plain.
    ''' </summary>
    Private Shared Function todo_folders() As String()
        ' An empty path here makes sync_folder skip the to-dos of that kind in both directions.
        Return {ThisAddIn.PGincidentsfolder, ThisAddIn.PGopportunityfolder, ThisAddIn.PGaccountsfolder, ThisAddIn.PGtodosfolder}
    End Function

    Private Function sync_to_outlook() As String
        Dim contacts As Integer = sync_folder(ThisAddIn.PGcontactfolder, Outlook.OlItemType.olContactItem, AddressOf contacts_to_outlook)
        ' One query for the active to-dos of both users. The CASE tests the incident first, so a
        ' to-do linked to both an incident and an opportunity goes to the incident folder. A
        ' Nothing additional user is bound as NULL, which IN never matches.
        Dim todos As DataTable = pg.pg_query("SELECT todoitem_id, todoitem_name, todoitem_description, todoitem_status, todoitem_start_date, todoitem_due_date, todoitem_notes, CASE WHEN todoitem_incdt_id IS NOT NULL THEN 0 WHEN todoitem_ophead_id IS NOT NULL THEN 1 WHEN todoitem_crmacct_id IS NOT NULL THEN 2 ELSE 3 END AS todoitem_kind FROM todoitem WHERE todoitem_active AND todoitem_username IN (?, ?) ORDER BY todoitem_id", ThisAddIn.PGuser, ThisAddIn.PGadditionaluser)
        Dim paths As String() = todo_folders()
        Dim todocount As Integer = 0
        For kind As Integer = 0 To 3
            ' Each kind's rows go to the folder at the same index in paths.
            Dim rows As DataRow() = todos.Select("todoitem_kind = " & kind)
            ' The lambda captures this iteration's rows; sync_folder calls it at once, before the
            ' loop moves on.
            todocount += sync_folder(paths(kind), Outlook.OlItemType.olTaskItem, Function(folder) todos_to_outlook(folder, rows))
        Next
        Dim tasks As Integer = sync_folder(ThisAddIn.PGprojecttasksfolder, Outlook.OlItemType.olTaskItem, AddressOf projecttasks_to_outlook)
        Dim alarms As Integer = sync_folder(ThisAddIn.PGalarmfolder, Outlook.OlItemType.olTaskItem, AddressOf alarms_to_outlook)
        Return contacts & " contacts, " & todocount & " to-dos, " & tasks & " project tasks, " & alarms & " alarms (" & added & " new)"
    End Function

    Private Function contacts_to_outlook(ByVal folder As Outlook.MAPIFolder) As Integer
        Dim linked As Dictionary(Of String, Object) = linked_items(folder)
        ' With PGcontactusersync equal to "Only my contacts" only the user's own contacts are
        ' kept; any other value keeps every active contact.
        Dim rows As DataTable = pg.pg_query("SELECT cntct_id, cntct_first_name, cntct_last_name, cntct_title, crmacct_name, cntct_phone, cntct_email FROM cntct LEFT OUTER JOIN crmacct ON (cntct_crmacct_id = crmacct_id) WHERE cntct_active AND (? <> 'Only my contacts' OR cntct_owner_username = ?) ORDER BY cntct_id", ThisAddIn.PGcontactusersync, ThisAddIn.PGuser)
        For Each row As DataRow In rows.Rows
            Dim contact As Outlook.ContactItem = get_item(linked, folder, row("cntct_id"), Outlook.OlItemType.olContactItem)
            contact.FirstName = field_text(row("cntct_first_name"))
            contact.LastName = field_text(row("cntct_last_name"))
            contact.JobTitle = field_text(row("cntct_title"))
            contact.CompanyName = field_text(row("crmacct_name"))
            contact.BusinessTelephoneNumber = field_text(row("cntct_phone"))
            contact.Email1Address = field_text(row("cntct_email"))
            contact.Save()
        Next
        ' Counts xTuple rows written, new and existing items alike.
        Return rows.Rows.Count
    End Function

    Private Function todos_to_outlook(ByVal folder As Outlook.MAPIFolder, ByVal rows As DataRow()) As Integer
        Dim linked As Dictionary(Of String, Object) = linked_items(folder)
        For Each row As DataRow In rows
            Dim task As Outlook.TaskItem = get_item(linked, folder, row("todoitem_id"), Outlook.OlItemType.olTaskItem)
            task.Subject = field_text(row("todoitem_name"))
            task.StartDate = day(row("todoitem_start_date"))
            task.DueDate = day(row("todoitem_due_date"))
            task.Status = CType(Math.Max(0, CNSTtodostatus.IndexOf(field_text(row("todoitem_status")))), Outlook.OlTaskStatus)
            task.Body = field_text(row("todoitem_description")) & vbCrLf & ThisAddIn.CNSTnotedivider & vbCrLf & field_text(row("todoitem_notes"))
            task.Save()
        Next
        Return rows.Length
    End Function

    Private Function projecttasks_to_outlook(ByVal folder As Outlook.MAPIFolder) As Integer
        Dim linked As Dictionary(Of String, Object) = linked_items(folder)
        Dim rows As DataTable = pg.pg_query("SELECT prjtask_id, prjtask_number, prjtask_name, prjtask_descrip, prjtask_status, prjtask_start_date, prjtask_due_date FROM prjtask WHERE prjtask_username IN (?, ?) ORDER BY prjtask_id", ThisAddIn.PGuser, ThisAddIn.PGadditionaluser)
        For Each row As DataRow In rows.Rows
            Dim task As Outlook.TaskItem = get_item(linked, folder, row("prjtask_id"), Outlook.OlItemType.olTaskItem)
            ' What the user wrote below the divider stays below it.
            Dim notes As String = below(task.Body, ThisAddIn.CNSTprojectnotedivider)
            task.Subject = field_text(row("prjtask_number")) & " " & field_text(row("prjtask_name"))
            task.StartDate = day(row("prjtask_start_date"))
            task.DueDate = day(row("prjtask_due_date"))
            task.Status = CType(Math.Max(0, CNSTprojectstatus.IndexOf(field_text(row("prjtask_status")))), Outlook.OlTaskStatus)
            ' A new item has no divider yet, so notes is Nothing and the section below it starts
            ' empty.
            task.Body = field_text(row("prjtask_descrip")) & vbCrLf & ThisAddIn.CNSTprojectnotedivider & vbCrLf & notes
            task.Save()
        Next
        Return rows.Rows.Count
    End Function

    Private Function alarms_to_outlook(ByVal folder As Outlook.MAPIFolder) As Integer
        Dim linked As Dictionary(Of String, Object) = linked_items(folder)
        ' The user matches when listed in either recipient column: the two lists are joined with a
        ' comma, spaces removed and split, so "ann, bob" and "bob" give ann, bob, bob.
        Dim rows As DataTable = pg.pg_query("SELECT alarm_id, alarm_number, alarm_time, alarm_trigger, CASE alarm_source WHEN 'TODO' THEN (SELECT todoitem_name FROM todoitem WHERE todoitem_id = alarm_source_id) WHEN 'INCDT' THEN (SELECT incdt_summary FROM incdt WHERE incdt_id = alarm_source_id) WHEN 'J' THEN (SELECT prjtask_name FROM prjtask WHERE prjtask_id = alarm_source_id) END AS alarm_name FROM alarm WHERE ? = ANY (string_to_array(replace(coalesce(alarm_event_recipient, '') || ',' || coalesce(alarm_sysmsg_recipient, ''), ' ', ''), ',')) ORDER BY alarm_id", ThisAddIn.PGuser)
        For Each row As DataRow In rows.Rows
            Dim task As Outlook.TaskItem = get_item(linked, folder, row("alarm_id"), Outlook.OlItemType.olTaskItem)
            ' Sources other than to-dos, incidents and project tasks, or a missing source row,
            ' fall back to the alarm number.
            task.Subject = If(IsDBNull(row("alarm_name")), field_text(row("alarm_number")), field_text(row("alarm_name")))
            task.DueDate = day(row("alarm_time"))
            ' A null trigger clears any reminder set on an earlier run.
            task.ReminderSet = Not IsDBNull(row("alarm_trigger"))
            If task.ReminderSet Then task.ReminderTime = CDate(row("alarm_trigger"))
            task.Save()
        Next
        Return rows.Rows.Count
    End Function

    Private Function sync_to_xtuple() As String
        ' Example: PGsyncbackdays -3 gives midnight three days ago; only items modified since then
        ' are sent back.
        Dim cutoff As Date = Date.Today.AddDays(ThisAddIn.PGsyncbackdays)
        Dim contacts As Integer = sync_folder(ThisAddIn.PGcontactfolder, Outlook.OlItemType.olContactItem, Function(folder) contacts_to_xtuple(folder, cutoff))
        Dim todos As Integer = 0
        For Each path As String In todo_folders()
            todos += sync_folder(path, Outlook.OlItemType.olTaskItem, Function(folder) todos_to_xtuple(folder, cutoff))
        Next
        Dim tasks As Integer = sync_folder(ThisAddIn.PGprojecttasksfolder, Outlook.OlItemType.olTaskItem, Function(folder) projecttasks_to_xtuple(folder, cutoff))
        Dim mails As Integer = If(ThisAddIn.PGsyncemail, emails_to_xtuple(cutoff), 0)
        Return contacts & " contacts, " & todos & " to-dos, " & tasks & " project tasks, " & mails & " e-mails"
    End Function

    ''' <summary>
    ''' The linked items changed on or after cutoff.
    ''' </summary>
    Private Shared Function changed_items(ByVal folder As Outlook.MAPIFolder, ByVal cutoff As Date) As IEnumerable(Of KeyValuePair(Of String, Object))
        ' ToList runs the filter once, before any update, reading LastModificationTime late-bound
        ' on each item.
        Return linked_items(folder).Where(Function(pair) pair.Value.LastModificationTime >= cutoff).ToList()
    End Function

    Private Function contacts_to_xtuple(ByVal folder As Outlook.MAPIFolder, ByVal cutoff As Date) As Integer
        Dim count As Integer = 0
        For Each pair As KeyValuePair(Of String, Object) In changed_items(folder, cutoff)
            Dim contact As Outlook.ContactItem = pair.Value
            ' Company name is not sent back. The count is of rows updated, so an id with no xTuple
            ' row adds 0; a key that is not a number throws, and sync_folder drops the whole
            ' folder's count.
            count += pg.pg_execute("UPDATE cntct SET cntct_first_name = ?, cntct_last_name = ?, cntct_title = ?, cntct_phone = ?, cntct_email = ? WHERE cntct_id = ?", contact.FirstName, contact.LastName, contact.JobTitle, contact.BusinessTelephoneNumber, contact.Email1Address, CInt(pair.Key))
        Next
        Return count
    End Function

    Private Function todos_to_xtuple(ByVal folder As Outlook.MAPIFolder, ByVal cutoff As Date) As Integer
        Dim count As Integer = 0
        For Each pair As KeyValuePair(Of String, Object) In changed_items(folder, cutoff)
            Dim task As Outlook.TaskItem = pair.Value
            ' Every OlTaskStatus value 0 to 4 has a letter here; olTaskComplete (2) gives "C".
            Dim status As String = CNSTtodostatus.Substring(CInt(task.Status), 1)
            ' The status is bound twice for the two placeholders; the completion date is set the
            ' first time a to-do reaches "C" and is kept afterwards, even if the status changes
            ' again.
            count += pg.pg_execute("UPDATE todoitem SET todoitem_status = ?, todoitem_completed_date = CASE WHEN ? = 'C' THEN coalesce(todoitem_completed_date, current_date) ELSE todoitem_completed_date END WHERE todoitem_id = ?", status, status, CInt(pair.Key))
            ' Without the divider it is not known which text is notes, so they are left alone.
            Dim notes As String = below(task.Body, ThisAddIn.CNSTnotedivider)
            If notes IsNot Nothing Then pg.pg_execute("UPDATE todoitem SET todoitem_notes = ? WHERE todoitem_id = ?", notes, CInt(pair.Key))
        Next
        ' Counts the status updates only, not the notes updates.
        Return count
    End Function

    Private Function projecttasks_to_xtuple(ByVal folder As Outlook.MAPIFolder, ByVal cutoff As Date) As Integer
        Dim count As Integer = 0
        For Each pair As KeyValuePair(Of String, Object) In changed_items(folder, cutoff)
            Dim task As Outlook.TaskItem = pair.Value
            ' Statuses 3 and 4 give Nothing, bound as NULL, so coalesce keeps the stored status.
            Dim status As String = If(CInt(task.Status) < CNSTprojectstatus.Length, CNSTprojectstatus.Substring(CInt(task.Status), 1), Nothing)
            count += pg.pg_execute("UPDATE prjtask SET prjtask_status = coalesce(?, prjtask_status) WHERE prjtask_id = ?", status, CInt(pair.Key))
            Dim notes As String = below(task.Body, ThisAddIn.CNSTprojectnotedivider)
            ' Empty or missing notes add no comment; a missing comment type skips the notes and is
            ' reported once per run.
            If Not String.IsNullOrEmpty(notes) AndAlso outlook_comment_type() IsNot Nothing Then
                ' The NOT EXISTS keeps unchanged notes from adding the same comment on every run;
                ' edited notes add a new comment beside the old ones.
                pg.pg_execute("INSERT INTO comment (comment_source, comment_source_id, comment_date, comment_user, comment_text, comment_cmnttype_id) SELECT 'TA', ?, now(), ?, ?, ? WHERE NOT EXISTS (SELECT 1 FROM comment WHERE comment_source = 'TA' AND comment_source_id = ? AND comment_text = ?)", CInt(pair.Key), ThisAddIn.PGuser, notes, outlook_comment_type(), CInt(pair.Key), notes)
            End If
        Next
        Return count
    End Function

    ''' <summary>
    ''' Each mail of the e-mail account received on or after cutoff from an active contact becomes
    ''' one comment on that contact.
    ''' </summary>
    Private Function emails_to_xtuple(ByVal cutoff As Date) As Integer
        If outlook_comment_type() Is Nothing Then Return 0
        ' The account name is looked up as a path, so a plain name finds a top-level store.
        Dim store As Outlook.MAPIFolder = folders.find_folder(ThisAddIn.PGemailaccount)
        If store Is Nothing Then
            add_error("the e-mail account " & ThisAddIn.PGemailaccount & " could not be found")
            Return 0
        End If
        show_step("Synchronizing e-mail of " & ThisAddIn.PGemailaccount & "...")
        Dim count As Integer = 0
        ' mail_items walks the store and its mail subfolders lazily, as this loop advances.
        For Each mail As Outlook.MailItem In mail_items(store).Where(Function(m) m.ReceivedTime >= cutoff)
            Dim comment As String = mail.Subject & vbCrLf & mail.Body
            ' One row goes in for each active contact whose address matches ignoring case, so the
            ' count can exceed the number of mails; the NOT EXISTS on date and text keeps a mail
            ' from being added twice across runs.
            count += pg.pg_execute("INSERT INTO comment (comment_source, comment_source_id, comment_date, comment_user, comment_text, comment_cmnttype_id) SELECT 'T', cntct_id, ?, ?, ?, ? FROM cntct WHERE cntct_active AND lower(cntct_email) = lower(?) AND NOT EXISTS (SELECT 1 FROM comment WHERE comment_source = 'T' AND comment_source_id = cntct_id AND comment_date = ? AND comment_text = ?)", mail.ReceivedTime, ThisAddIn.PGuser, comment, outlook_comment_type(), mail.SenderEmailAddress, mail.ReceivedTime, comment)
        Next
        Return count
    End Function

    Private Shared Function mail_items(ByVal folder As Outlook.MAPIFolder) As IEnumerable(Of Outlook.MailItem)
        ' OfType drops the items in this folder that are not MailItem.
        Dim mails As IEnumerable(Of Outlook.MailItem) = folder.Items.OfType(Of Outlook.MailItem)()
        For Each child As Outlook.MAPIFolder In folder.Folders
            ' Only subfolders whose default item type is mail are searched.
            If child.DefaultItemType = Outlook.OlItemType.olMailItem Then mails = mails.Concat(mail_items(child))
        Next
        Return mails
    End Function

    ''' <summary>
    ''' The id of xTuple's comment type OUTLOOK; Nothing, with the reason in PGerror, when it is
    ''' missing.
    ''' </summary>
    Private Function outlook_comment_type() As Object
        ' Looked up at most once per run, since both outcomes set commenttype.
        If commenttype Is Nothing Then
            Dim rows As DataTable = pg.pg_query("SELECT cmnttype_id FROM cmnttype WHERE cmnttype_name = ?", "OUTLOOK")
            If rows.Rows.Count = 0 Then
                add_error("the comment type OUTLOOK is missing in xTuple")
                commenttype = DBNull.Value
            Else
                commenttype = rows.Rows(0)("cmnttype_id")
            End If
        End If
        ' The DBNull marker goes back to callers as Nothing.
        Return If(IsDBNull(commenttype), Nothing, commenttype)
    End Function
End Class
