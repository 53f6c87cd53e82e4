' Runs the settings window of an Outlook add-in. It copies shared values held as members of
' ThisAddIn into the form's controls and builds folder pickers from the session's top-level
' folders. It lets the user choose or create a sync folder for each record type, then writes
' choices back to ThisAddIn and to the registry through the registry class. The constructor loads
' everything once, and the save buttons go through set_connection, set_options, Button2_Click or
' the per-folder click handlers. Changing the server or database of a configured setup deletes the
' existing sync folders before the new connection is stored.
Imports Microsoft.Office.Interop
Public Class dbparam
    ''' <summary>
    ''' Set to True while the constructor is loading stored values into the controls, and set to
    ''' False once the activation label has been filled in.
    ''' </summary>
    Dim initialize As Boolean = True
    ''' <summary>
    ''' Fills the email account combo with the name of every top-level folder in the Outlook session
    ''' and preselects the one equal to thisaccount.
    ''' </summary>
    Sub populate_email_account(ByVal thisaccount As String)
        Dim FLD As Outlook.MAPIFolder
        Dim MAPIApp As Outlook.NameSpace = ThisAddIn.trustedapp.Session
        CMBemailaccount.Items.Clear()
        ' Outlook folder collections are indexed from 1, so the loop runs from 1 to Count
        ' inclusive.
        For i = 1 To MAPIApp.Folders.Count
            Try
                FLD = MAPIApp.Folders.Item(i)
                CMBemailaccount.Items.Add(FLD.Name)
                ' The match is an exact, case-sensitive string comparison against the stored
                ' account name.
                If FLD.Name = thisaccount Then
                    CMBemailaccount.SelectedItem = FLD.Name
                End If
            Catch ex As Exception
                ' A folder that fails to read only costs its own entry: the message is shown and
                ' the loop goes on with the next index.
                MessageBox.Show("Error reading contact folder(3):" & ex.Message)
            End Try
        Next
        ' If nothing matched, for example because no account was stored yet, the first listed
        ' folder becomes the selection, so a save from Button2_Click writes a real account name.
        If CMBemailaccount.SelectedItem Is Nothing Then
            If CMBemailaccount.Items.Count > 0 Then
                CMBemailaccount.SelectedItem = CMBemailaccount.Items.Item(0)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds TV with one root node per top-level Outlook folder. A child node is added only for
    ''' a direct subfolder whose default item type equals MOT and whose name equals foldername
    ''' exactly. The node matching selectedfoldername is then selected, so the per-folder buttons
    ''' can tell a root (create a folder) from a child (reuse it).
    ''' </summary>
    Sub populate_tree_view(ByVal foldername As String, ByRef TV As TreeView, ByVal MOT As Outlook.OlItemType, ByVal selectedfoldername As String)
        Dim FLD As Outlook.MAPIFolder
        Dim SubFLD As Outlook.MAPIFolder
        Try
            TV.Nodes.Clear()
            Dim MAPIApp As Outlook.NameSpace = ThisAddIn.trustedapp.Session
            ' Root nodes get their Name and Text from the folder name, which the click handlers
            ' later use as the parent when creating a folder.
            For i = 1 To MAPIApp.Folders.Count
                Dim treeNodeFolder As New TreeNode
                Try
                    FLD = MAPIApp.Folders.Item(i)
                Catch ex As Exception
                    MessageBox.Show("Error reading contact folder(3):" & ex.Message)
                    Continue For
                End Try
                If Not FLD Is Nothing Then
                    treeNodeFolder.Name = FLD.Name
                    treeNodeFolder.Text = FLD.Name
                    ' Only the first level of subfolders is searched, so a matching folder nested
                    ' deeper never appears in the tree.
                    For j = 1 To FLD.Folders.Count
                        Try
                            SubFLD = FLD.Folders.Item(j)
                            If Not SubFLD Is Nothing Then
                                If SubFLD.DefaultItemType = MOT Then
                                    If SubFLD.Name = foldername Then
                                        treeNodeFolder.Nodes.Add(SubFLD.Name)
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                            MessageBox.Show("Error reading contact folder:" & ex.Message)
                        End Try
                    Next
                    TV.Nodes.Add(treeNodeFolder)
                End If
            Next
            ' Selection uses the node's FullPath, which joins the root and child text with a
            ' backslash. A stored value such as "Personal\Sync Contacts" matches the child "Sync
            ' Contacts" under root "Personal".
            For Each treenodex As TreeNode In TV.Nodes()
                For Each treenodex2 As TreeNode In treenodex.Nodes()
                    ' Contains does not stop at the first hit, so when several children match, the
                    ' last one visited stays selected. An empty selectedfoldername is contained in
                    ' every path and selects the last child.
                    If treenodex2.FullPath.Trim.Contains(selectedfoldername) Then
                        TV.HideSelection = False
                        TV.SelectedNode = treenodex2
                        TV.Focus()
                    End If
                Next
            Next
        Catch ex As Exception
            MessageBox.Show("Error reading contact folders:" & ex.Message)
        End Try
        ' ExpandAll and the fallback sit outside the Try, so they also run after a failure
        ' part-way through building the tree.
        TV.ExpandAll()
        ' With no matching child, the first root node is selected. Pressing that page's button
        ' then creates a new folder under that root.
        If TV.SelectedNode Is Nothing Then
            If TV.Nodes.Count > 0 Then
                TV.SelectedNode = TV.Nodes(0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads every saved setting from ThisAddIn into the controls, builds the seven folder trees
    ''' and the account list, and shows status and activation details. It reads only ThisAddIn and
    ''' the registry; nothing is saved here.
    ''' </summary>
    Sub New()
        initialize = True
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        TBusername.Text = ThisAddIn.PGuser
        TBpassword.Text = ThisAddIn.PGpass
        TBdatabase.Text = ThisAddIn.PGdb

        TBport.Text = ThisAddIn.PGport
        TBserver.Text = ThisAddIn.PGserver
        CBencahnced.Checked = ThisAddIn.PGenchanced
        CBssl.Checked = ThisAddIn.PGssl
        TBtime.Text = ThisAddIn.PGtime
        TBadditionaluser.Text = ThisAddIn.PGadditionaluser
        ' Setting Checked raises CheckedChanged when the value changes, so the email group's
        ' visibility follows the stored setting as soon as the form opens.
        CBsyncemail.Checked = ThisAddIn.PGsyncemail
        ' The stored value is compared as text because set_options saves it with Boolean.ToString,
        ' which yields "True" or "False".
        If ThisAddIn.PGshowstatuswindow = "True" Then
            CBshowstatuswindow.Checked = True
        Else
            CBshowstatuswindow.Checked = False
        End If
        ' Each call pairs a tree with its constant folder name, its item type and the stored
        ' folder path, which picks the preselected node. Contacts use the contact item type and
        ' all the others use the task item type.
        populate_tree_view(ThisAddIn.CNSTcontactfoldername, TVfolders, Outlook.OlItemType.olContactItem, ThisAddIn.PGcontactfolder)
        populate_tree_view(ThisAddIn.CNSTincidentfoldername, TVincidents, Outlook.OlItemType.olTaskItem, ThisAddIn.PGincidentsfolder)
        populate_tree_view(ThisAddIn.CNSTaccountfoldername, TVaccounts, Outlook.OlItemType.olTaskItem, ThisAddIn.PGaccountsfolder)
        populate_tree_view(ThisAddIn.CNSTopportunityfoldername, TVopportunities, Outlook.OlItemType.olTaskItem, ThisAddIn.PGopportunityfolder)
        populate_tree_view(ThisAddIn.CNSTalarmfoldername, TValarms, Outlook.OlItemType.olTaskItem, ThisAddIn.PGalarmfolder)
        populate_tree_view(ThisAddIn.CNSTtodosfoldername, TVtodos, Outlook.OlItemType.olTaskItem, ThisAddIn.PGtodosfolder)
        populate_tree_view(ThisAddIn.CNSTprojecttasks, TVprojects, Outlook.OlItemType.olTaskItem, ThisAddIn.PGprojecttasksfolder)
        populate_email_account(ThisAddIn.PGemailaccount)

        ' A value other than the three known strings leaves every activation radio button
        ' unchecked.
        Select Case ThisAddIn.PGhowtoactivate
            Case Is = "manual"
                RBmanual.Checked = True
            Case Is = "auto"
                RBauto.Checked = True
            Case Is = "start"
                RBstart.Checked = True
        End Select

        Dim r1 As New registry
        ' The last status text is read straight from the registry, with "No Status available" as
        ' the default when the value is missing.
        Me.LBprocessmessage.Text = r1.read_registry_value(ThisAddIn.CNSTregistryhive, "_status", "No Status available", True)
        Me.LBexpiration.Text = "Product Expiration Date: " & ThisAddIn.PGexpirationDate

        ' AndAlso keeps CInt from running on text that is not numeric. "12" counts as activated,
        ' while "0", "" or "abc" do not.
        If IsNumeric(ThisAddIn.PGregistrationid) AndAlso CInt(ThisAddIn.PGregistrationid) > 0 Then
            Me.LBsoftwareactivated.Text = "This product has been activated"
        Else
            Me.LBsoftwareactivated.Text = "This product has not yet been activated"
        End If
        initialize = False
        Me.LBlasterror.Text = "Last processing error: " & ThisAddIn.PGerror

        TBsyncbackdays.Text = ThisAddIn.PGsyncbackdays.ToString

        ' The stored sync mode picks index 0 only when it equals the first list entry. Any other
        ' value, including an empty one, selects index 1, so the list needs at least two entries.
        If CBcontactsync.Items(0) = ThisAddIn.PGcontactusersync Then
            CBcontactsync.SelectedIndex = 0
        Else
            CBcontactsync.SelectedIndex = 1
        End If

    End Sub
    ''' <summary>
    ''' Saves the General options to the registry and mirrors them into ThisAddIn, then starts sync
    ''' when automatic activation is chosen.
    ''' </summary>
    Private Sub set_options()
        Dim r1 As New registry
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_time", TBtime.Text.Trim, False)
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_additionaluser", TBadditionaluser.Text, False)
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_showstatuswindow", CBshowstatuswindow.Checked.ToString, False)

        ' The three checks write the mode of whichever radio button is checked. If none is
        ' checked, the registry keeps its earlier mode.
        If RBmanual.Checked Then
            r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_howtoactivate", "manual", False)
        End If
        If RBauto.Checked Then
            r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_howtoactivate", "auto", False)
        End If
        If RBstart.Checked Then
            r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_howtoactivate", "start", False)
        End If
        ' Reading the mode back from the registry, with "manual" as the default, keeps
        ' PGhowtoactivate equal to what is actually stored.
        ThisAddIn.PGhowtoactivate = r1.read_registry_value(ThisAddIn.CNSTregistryhive, "_howtoactivate", "manual", False)
        ThisAddIn.PGshowstatuswindow = CBshowstatuswindow.Checked.ToString
        ThisAddIn.PGtime = TBtime.Text
        ThisAddIn.PGadditionaluser = TBadditionaluser.Text
        ' PGtime is updated just above, before activate_sync is called, so sync starts with the
        ' newly entered interval.
        If RBauto.Checked Then
            ThisAddIn.activate_sync()
        End If
        ' Numeric input such as "-14" is saved to memory and the registry. Input such as "abc"
        ' resets the box and PGsyncbackdays to -7 without writing the registry, so the stored
        ' value stays as before.
        If IsNumeric(TBsyncbackdays.Text.Trim) Then
            ThisAddIn.PGsyncbackdays = CInt(TBsyncbackdays.Text)
            r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_syncbackdays", TBsyncbackdays.Text, False)
        Else
            TBsyncbackdays.Text = "-7"
            ThisAddIn.PGsyncbackdays = -7
        End If

        ' The combo's selected text is saved unchanged. The constructor later maps it back to
        ' index 0 or 1.
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_contactusersync", CStr(CBcontactsync.SelectedItem), False)
        ThisAddIn.PGcontactusersync = CStr(CBcontactsync.SelectedItem)

    End Sub

    ''' <summary>
    ''' Checks the connection fields, handles a change of server or database, then stores the
    ''' connection in ThisAddIn and the registry. It returns False whenever it stops early, and in
    ''' that case nothing is saved.
    ''' </summary>
    Private Function set_connection() As Boolean
        ' Each of the five fields is trimmed first, so a field holding only spaces counts as
        ' empty.
        If (String.IsNullOrEmpty(TBport.Text.Trim) Or String.IsNullOrEmpty(TBserver.Text.Trim) Or String.IsNullOrEmpty(TBdatabase.Text.Trim)) Or (String.IsNullOrEmpty(TBusername.Text.Trim) Or String.IsNullOrEmpty(TBpassword.Text.Trim)) Then
            MsgBox("Please fill in all credentials before continuing.")
            Return False
        End If
        ' The folder-deletion path applies only when a server and database were already
        ' configured, at least one sync folder is set, and the server or database differs. The
        ' comparison is trimmed and case-insensitive, so "DBHOST" and "dbhost " count as the same.
        If Not String.IsNullOrEmpty(ThisAddIn.PGserver) AndAlso Not String.IsNullOrEmpty(ThisAddIn.PGdb) AndAlso (Not String.IsNullOrEmpty(ThisAddIn.PGcontactfolder) Or Not String.IsNullOrEmpty(ThisAddIn.PGincidentsfolder) Or Not String.IsNullOrEmpty(ThisAddIn.PGaccountsfolder) Or Not String.IsNullOrEmpty(ThisAddIn.PGopportunityfolder) Or Not String.IsNullOrEmpty(ThisAddIn.PGtodosfolder) Or Not String.IsNullOrEmpty(ThisAddIn.PGprojecttasksfolder) Or Not String.IsNullOrEmpty(ThisAddIn.PGalarmfolder)) AndAlso (ThisAddIn.PGserver.Trim.ToUpper <> TBserver.Text.Trim.ToUpper Or ThisAddIn.PGdb.Trim.ToUpper <> TBdatabase.Text.Trim.ToUpper) Then
            ' Two separate Yes answers are needed before any folder is touched. Any other answer
            ' returns False with settings unchanged.
            Dim result As DialogResult = MessageBox.Show("You are attempting to change the name of the database and/or server.  This action will remove all existing xTuple folders in outlook because they can not be linked to the new database - New folders will be created. You should run the sync first to ensure that no data is lost. Are you sure you want to continue?", "Continue?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If (result = DialogResult.Yes) Then
                result = MessageBox.Show("Are you sure you want to continue??", "Continue?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If (result = DialogResult.No) Then
                    Return False
                End If
            Else
                Return False
            End If
            ' The seven folders are deleted in a fixed order, and the first failure returns False.
            ' Folders handled before that failure stay as delete_folder left them, while the
            ' connection settings keep their old values.
            Dim myoutlook1 As New myoutlook

            Dim r As Boolean = myoutlook1.delete_folder(ThisAddIn.PGcontactfolder, Outlook.OlDefaultFolders.olFolderContacts, Outlook.OlItemType.olContactItem)
            If r = False Then
                MsgBox("I was not successful at deleting/recreating this folder: " + ThisAddIn.PGcontactfolder + ". You can try to rename it manually.")
                Return False
            End If
            r = myoutlook1.delete_folder(ThisAddIn.PGincidentsfolder, Outlook.OlDefaultFolders.olFolderTasks, Outlook.OlItemType.olTaskItem)
            If r = False Then
                MsgBox("I was not successful at deleting/recreating this folder: " + ThisAddIn.PGincidentsfolder + ". You can try to rename it manually.")
                Return False
            End If
            r = myoutlook1.delete_folder(ThisAddIn.PGaccountsfolder, Outlook.OlDefaultFolders.olFolderTasks, Outlook.OlItemType.olTaskItem)
            If r = False Then
                MsgBox("I was not successful at deleting/recreating this folder: " + ThisAddIn.PGaccountsfolder + ". You can try to rename it manually.")
                Return False
            End If
            r = myoutlook1.delete_folder(ThisAddIn.PGopportunityfolder, Outlook.OlDefaultFolders.olFolderTasks, Outlook.OlItemType.olTaskItem)
            If r = False Then
                MsgBox("I was not successful at deleting/recreating this folder: " + ThisAddIn.PGopportunityfolder + ". You can try to rename it manually.")
                Return False
            End If
            r = myoutlook1.delete_folder(ThisAddIn.PGtodosfolder, Outlook.OlDefaultFolders.olFolderTasks, Outlook.OlItemType.olTaskItem)
            If r = False Then
                MsgBox("I was not successful at deleting/recreating this folder: " + ThisAddIn.PGtodosfolder + ". You can try to rename it manually.")
                Return False
            End If
            r = myoutlook1.delete_folder(ThisAddIn.PGprojecttasksfolder, Outlook.OlDefaultFolders.olFolderTasks, Outlook.OlItemType.olTaskItem)
            If r = False Then
                MsgBox("I was not successful at deleting/recreating this folder: " + ThisAddIn.PGprojecttasksfolder + ". You can try to rename it manually.")
                Return False
            End If
            r = myoutlook1.delete_folder(ThisAddIn.PGalarmfolder, Outlook.OlDefaultFolders.olFolderTasks, Outlook.OlItemType.olTaskItem)
            If r = False Then
                MsgBox("I was not successful at deleting/recreating this folder: " + ThisAddIn.PGalarmfolder + ". You can try to rename it manually.")
                Return False
            End If

        End If
        ' In memory, port and server are trimmed but user, password and database keep any
        ' surrounding spaces. The registry writes below store trimmed copies of all of them.
        ThisAddIn.PGport = TBport.Text.Trim
        ThisAddIn.PGserver = TBserver.Text.Trim
        ThisAddIn.PGenchanced = CBencahnced.Checked
        ThisAddIn.PGssl = CBssl.Checked

        ThisAddIn.PGuser = TBusername.Text
        ThisAddIn.PGpass = TBpassword.Text
        ThisAddIn.PGdb = TBdatabase.Text

        ' Each setting goes to its own value under the add-in's registry hive, and the final
        ' argument passed is False for every write.
        Dim r1 As New registry
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_server", TBserver.Text.Trim, False)
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_database", TBdatabase.Text.Trim, False)
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_port", TBport.Text.Trim, False)
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_enchancedAuthentication", CBencahnced.Checked.ToString, False)
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_requireSSL", CBssl.Checked.ToString, False)
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_user", TBusername.Text.Trim, False)
        ' The password is written only in protected form, readable by this Windows user alone.
        ' Whatever reads this value back must unprotect it with the same key string.
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_silicone", r1.ProtectString(TBpassword.Text.Trim, "ENCRYPTION_KEY_PLACEHOLDER"), False)

        ' Reaching this point means all fields were present and any folder deletions succeeded.
        Return True
    End Function
    ''' <summary>
    ''' Saves the connection through set_connection first, including any folder deletion, then
    ''' judges success by a table count above zero.
    ''' </summary>
    Private Sub BTtestconnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTtestconnection.Click
        If set_connection() Then
            Dim pg1 As New postgres
            If pg1.pg_table_count > 0 Then
                MessageBox.Show("Success!!")
            Else
                ' The failure text includes whatever ThisAddIn.PGerror holds at this moment.
                MessageBox.Show("Failure: " & ThisAddIn.PGerror & ". Please check your credentials. Also make sure that the Postgres ODBC driver is installed")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the connection without testing it, and confirms only when set_connection returns True.
    ''' </summary>
    Private Sub BTok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTok.Click
        If set_connection() Then
            MessageBox.Show("Connection saved")
        End If
    End Sub

    ''' <summary>
    ''' Saves the email options. The on/off flag is always written, but the account is written only
    ''' when one is selected, so an empty list keeps the earlier account.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim r1 As New registry
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_EmailOn", CBsyncemail.Checked.ToString, False)
        ThisAddIn.PGsyncemail = CBsyncemail.Checked
        If Not CMBemailaccount.SelectedItem Is Nothing Then
            r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_EmailAccount", CStr(CMBemailaccount.SelectedItem), False)
            ThisAddIn.PGemailaccount = CStr(CMBemailaccount.SelectedItem)
        End If
        MessageBox.Show("Email Options saved")
    End Sub

    ''' <summary>
    ''' Lets through digits, control keys such as Backspace, and one decimal point. A second "."
    ''' is rejected while one is present.
    ''' </summary>
    Private Sub TBtime_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBtime.KeyPress
        ' Setting Handled to True drops the keystroke, so the character never reaches the box. A
        ' "." is refused as soon as the text already contains one.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or ((e.KeyChar = ".") And (TBtime.Text.IndexOf(".") < 0))) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the General options through set_options; the confirmation shows whatever set_options
    ''' did with invalid back-days input.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        set_options()
        MessageBox.Show("Options saved")
    End Sub

    ''' <summary>
    ''' Sets the contact sync folder. A root node makes a new folder with the constant contact name
    ''' under that root and stores "Root\Name". A child node is an existing folder, and its FullPath
    ''' is stored.
    ''' </summary>
    Private Sub BTcreateuse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTcreateuse.Click
        If Not TVfolders.SelectedNode Is Nothing Then
            Dim myoutlook1 As New myoutlook
            ' Level 0 is a top-level Outlook folder and level 1 is a matching subfolder, since
            ' populate_tree_view builds only those two levels.
            If TVfolders.SelectedNode.Level = 0 Then
                myoutlook1.create_folder(TVfolders.SelectedNode.Name, ThisAddIn.CNSTcontactfoldername, Outlook.OlDefaultFolders.olFolderContacts)
                ThisAddIn.PGcontactfolder = TVfolders.SelectedNode.Name.Trim & "\" & ThisAddIn.CNSTcontactfoldername
            Else
                ThisAddIn.PGcontactfolder = TVfolders.SelectedNode.FullPath.Trim
            End If
        End If

        ' These steps also run when no node is selected, rewriting the unchanged path and testing
        ' it again.
        Dim r1 As New registry
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_contactfolder", ThisAddIn.PGcontactfolder, False)
        ' Rebuilding the tree makes a newly created folder appear as a child and be selected,
        ' because its FullPath equals the stored path.
        populate_tree_view(ThisAddIn.CNSTcontactfoldername, TVfolders, Outlook.OlItemType.olContactItem, ThisAddIn.PGcontactfolder)
        test_account(ThisAddIn.PGcontactfolder, Outlook.OlItemType.olContactItem)
    End Sub
    ''' <summary>
    ''' Asks myoutlook.get_folder to resolve foldername for the given item type. A null or empty
    ''' result is treated as failure and reported; anything else confirms the path.
    ''' </summary>
    Sub test_account(ByVal foldername As String, ByVal foldertype As Outlook.OlItemType)
        Dim myoutlook1 As New myoutlook
        If String.IsNullOrEmpty(myoutlook1.get_folder(foldername, foldertype)) Then
            MsgBox("ERROR: I could not create the necessary xTuple folder. This may be an IMAP type folder which can not be used for xTuple. Please try another email account for synchronization, or created\ a new outlook file by going into the control panel and running the mail configurator.")
        Else
            MessageBox.Show("Current sync folder set to: " + foldername)
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the contact button, but for the incidents task folder. Its path is saved under
    ''' "_incidentsfolder".
    ''' </summary>
    Private Sub BTcreateincidentfolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTcreateincidentfolder.Click
        If Not TVincidents.SelectedNode Is Nothing Then
            If TVincidents.SelectedNode.Level = 0 Then
                Dim myoutlook1 As New myoutlook
                myoutlook1.create_folder(TVincidents.SelectedNode.Name, ThisAddIn.CNSTincidentfoldername, Outlook.OlDefaultFolders.olFolderTasks)
                ThisAddIn.PGincidentsfolder = TVincidents.SelectedNode.Name.Trim & "\" & ThisAddIn.CNSTincidentfoldername
            Else
                ThisAddIn.PGincidentsfolder = TVincidents.SelectedNode.FullPath.Trim
            End If
        End If
        Dim r1 As New registry
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_incidentsfolder", ThisAddIn.PGincidentsfolder, False)
        populate_tree_view(ThisAddIn.CNSTincidentfoldername, TVincidents, Outlook.OlItemType.olTaskItem, ThisAddIn.PGincidentsfolder)
        test_account(ThisAddIn.PGincidentsfolder, Outlook.OlItemType.olTaskItem)
    End Sub

    ''' <summary>
    ''' Same steps for the accounts task folder, saved under "_accountsfolder".
    ''' </summary>
    Private Sub BTcreateaccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTcreateaccounts.Click
        If Not TVaccounts.SelectedNode Is Nothing Then
            If TVaccounts.SelectedNode.Level = 0 Then
                Dim myoutlook1 As New myoutlook
                myoutlook1.create_folder(TVaccounts.SelectedNode.Name, ThisAddIn.CNSTaccountfoldername, Outlook.OlDefaultFolders.olFolderTasks)
                ThisAddIn.PGaccountsfolder = TVaccounts.SelectedNode.Name.Trim & "\" & ThisAddIn.CNSTaccountfoldername
            Else
                ThisAddIn.PGaccountsfolder = TVaccounts.SelectedNode.FullPath.Trim
            End If
        End If
        Dim r1 As New registry
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_accountsfolder", ThisAddIn.PGaccountsfolder, False)
        populate_tree_view(ThisAddIn.CNSTaccountfoldername, TVaccounts, Outlook.OlItemType.olTaskItem, ThisAddIn.PGaccountsfolder)
        test_account(ThisAddIn.PGaccountsfolder, Outlook.OlItemType.olTaskItem)
    End Sub

    ''' <summary>
    ''' Same steps for the opportunities task folder, saved under "_opportunityfolder".
    ''' </summary>
    Private Sub BTcreateopportunities_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTcreateopportunities.Click
        If Not TVopportunities.SelectedNode Is Nothing Then
            If TVopportunities.SelectedNode.Level = 0 Then
                Dim myoutlook1 As New myoutlook
                myoutlook1.create_folder(TVopportunities.SelectedNode.Name, ThisAddIn.CNSTopportunityfoldername, Outlook.OlDefaultFolders.olFolderTasks)
                ThisAddIn.PGopportunityfolder = TVopportunities.SelectedNode.Name.Trim & "\" & ThisAddIn.CNSTopportunityfoldername
            Else
                ThisAddIn.PGopportunityfolder = TVopportunities.SelectedNode.FullPath.Trim
            End If
        End If
        Dim r1 As New registry
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_opportunityfolder", ThisAddIn.PGopportunityfolder, False)
        populate_tree_view(ThisAddIn.CNSTopportunityfoldername, TVopportunities, Outlook.OlItemType.olTaskItem, ThisAddIn.PGopportunityfolder)
        test_account(ThisAddIn.PGopportunityfolder, Outlook.OlItemType.olTaskItem)
    End Sub

    ''' <summary>
    ''' Same steps for the alarms task folder, saved under "_alarmsfolder".
    ''' </summary>
    Private Sub BTcreatealarms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTcreatealarms.Click
        If Not TValarms.SelectedNode Is Nothing Then
            If TValarms.SelectedNode.Level = 0 Then
                Dim myoutlook1 As New myoutlook
                myoutlook1.create_folder(TValarms.SelectedNode.Name, ThisAddIn.CNSTalarmfoldername, Outlook.OlDefaultFolders.olFolderTasks)
                ThisAddIn.PGalarmfolder = TValarms.SelectedNode.Name.Trim & "\" & ThisAddIn.CNSTalarmfoldername
            Else
                ThisAddIn.PGalarmfolder = TValarms.SelectedNode.FullPath.Trim
            End If
        End If
        Dim r1 As New registry
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_alarmsfolder", ThisAddIn.PGalarmfolder, False)
        populate_tree_view(ThisAddIn.CNSTalarmfoldername, TValarms, Outlook.OlItemType.olTaskItem, ThisAddIn.PGalarmfolder)
        test_account(ThisAddIn.PGalarmfolder, Outlook.OlItemType.olTaskItem)
    End Sub

    ''' <summary>
    ''' Shows the email sync group only while email sync is checked.
    ''' </summary>
    Private Sub CBsyncemail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBsyncemail.CheckedChanged
        If CBsyncemail.Checked Then
            GBemailsync.Visible = True
        Else
            GBemailsync.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Moves focus into the relevant tree when the user switches tabs. Tab 1 focuses the contact
    ''' tree, and tab 2 resets the inner tab control to its first page and focuses the incidents
    ''' tree.
    ''' </summary>
    Private Sub TabControl1_Selected(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Selected
        Select Case TabControl1.SelectedIndex
            Case Is = 1
                TVfolders.Select()
            Case Is = 2
                TabControl2.SelectedIndex = 0
                TabControl2.Select()
                TVincidents.Focus()
                TVincidents.Select()

        End Select

    End Sub

    ''' <summary>
    ''' Gives keyboard focus to the tree on the inner page that is showing. The indexes assume the
    ''' page order incidents, accounts, opportunities, alarms, to-dos, projects.
    ''' </summary>
    Private Sub TabControl2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl2.GotFocus
        Select Case TabControl2.SelectedIndex
            Case Is = 0
                TVincidents.Select()
            Case Is = 1
                TVaccounts.Select()
            Case Is = 2
                TVopportunities.Select()
            Case Is = 3
                TValarms.Select()
            Case Is = 4
                TVtodos.Select()
            Case Is = 5
                TVprojects.Select()
        End Select
    End Sub

    ''' <summary>
    ''' Same steps for the to-do task folder. Its path is saved under "_todosunassignedfolder",
    ''' which differs from the tree and constant names.
    ''' </summary>
    Private Sub BTtodos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTtodos.Click
        If Not TVtodos.SelectedNode Is Nothing Then
            If TVtodos.SelectedNode.Level = 0 Then
                Dim myoutlook1 As New myoutlook
                myoutlook1.create_folder(TVtodos.SelectedNode.Name, ThisAddIn.CNSTtodosfoldername, Outlook.OlDefaultFolders.olFolderTasks)
                ThisAddIn.PGtodosfolder = TVtodos.SelectedNode.Name.Trim & "\" & ThisAddIn.CNSTtodosfoldername
            Else
                ThisAddIn.PGtodosfolder = TVtodos.SelectedNode.FullPath.Trim
            End If
        End If
        Dim r1 As New registry
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_todosunassignedfolder", ThisAddIn.PGtodosfolder, False)
        populate_tree_view(ThisAddIn.CNSTtodosfoldername, TVtodos, Outlook.OlItemType.olTaskItem, ThisAddIn.PGtodosfolder)
        test_account(ThisAddIn.PGtodosfolder, Outlook.OlItemType.olTaskItem)
    End Sub

    ''' <summary>
    ''' Same steps for the project task folder, saved under "_projecttaskfolder".
    ''' </summary>
    Private Sub BTprojects_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTprojects.Click
        If Not TVprojects.SelectedNode Is Nothing Then
            If TVprojects.SelectedNode.Level = 0 Then
                Dim myoutlook1 As New myoutlook
                myoutlook1.create_folder(TVprojects.SelectedNode.Name, ThisAddIn.CNSTprojecttasks, Outlook.OlDefaultFolders.olFolderTasks)
                ThisAddIn.PGprojecttasksfolder = TVprojects.SelectedNode.Name.Trim & "\" & ThisAddIn.CNSTprojecttasks
            Else
                ThisAddIn.PGprojecttasksfolder = TVprojects.SelectedNode.FullPath.Trim
            End If
        End If
        Dim r1 As New registry
        r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_projecttaskfolder", ThisAddIn.PGprojecttasksfolder, False)
        populate_tree_view(ThisAddIn.CNSTprojecttasks, TVprojects, Outlook.OlItemType.olTaskItem, ThisAddIn.PGprojecttasksfolder)
        test_account(ThisAddIn.PGprojecttasksfolder, Outlook.OlItemType.olTaskItem)
    End Sub

    ''' <summary>
    ''' The warning appears only when a database and server are configured. It does not cancel the
    ''' close.
    ''' </summary>
    Private Sub dbparam_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not String.IsNullOrEmpty(ThisAddIn.PGdb) AndAlso Not String.IsNullOrEmpty(ThisAddIn.PGserver) Then

            MsgBox("WARNING! If you have made any parameter changes here, it is advisable to run the sync process.")
        End If
    End Sub

    ''' <summary>
    ''' Draws each tab header itself, which WinForms does only when the tab control uses an
    ''' owner-draw mode.
    ''' </summary>
    Private Sub TabControl1_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabControl1.DrawItem

        Dim g As Graphics = e.Graphics

        Dim tp As TabPage = TabControl1.TabPages.Item(e.Index)
        Dim br As Brush
        ' The text area starts 2 pixels below the tab's top and is 2 pixels shorter, so the label
        ' sits slightly lower than the tab bounds.
        Dim tr As RectangleF = New RectangleF(e.Bounds.X, e.Bounds.Y + 2, e.Bounds.Width, e.Bounds.Height - 2)

        Dim strFormat As New StringFormat
        strFormat.Alignment = StringAlignment.Center

        Dim s As String = tp.Text

        ' The selected tab is filled with the form's BackColor and uses the page's own text color,
        ' so it blends into the page below it.
        If TabControl1.SelectedIndex = e.Index Then
            br = New SolidBrush(BackColor)
            g.FillRectangle(br, e.Bounds)
            br.Dispose()
            br = New SolidBrush(tp.ForeColor)
            g.DrawString(s, TabControl1.Font, br, tr, strFormat)
        Else
            ' Unselected tabs get a transparent fill, which leaves the default background in
            ' place, and always use black text.
            br = New SolidBrush(Color.Transparent)
            g.FillRectangle(br, e.Bounds)
            br.Dispose()
            br = New SolidBrush(Color.Black)
            g.DrawString(s, TabControl1.Font, br, tr, strFormat)
        End If
        ' Each brush is disposed right after use, and the fill brush is released before the text
        ' brush is created.
        br.Dispose()
        strFormat.Dispose()

    End Sub


End Class
