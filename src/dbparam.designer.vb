<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbparam
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dbparam))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.CBencahnced = New System.Windows.Forms.CheckBox
        Me.CBssl = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.TBusername = New System.Windows.Forms.TextBox
        Me.TBpassword = New System.Windows.Forms.TextBox
        Me.BTtestconnection = New System.Windows.Forms.Button
        Me.BTok = New System.Windows.Forms.Button
        Me.TBserver = New System.Windows.Forms.TextBox
        Me.TBdatabase = New System.Windows.Forms.TextBox
        Me.TBport = New System.Windows.Forms.TextBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label43 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.Label38 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.BTcreateuse = New System.Windows.Forms.Button
        Me.TVfolders = New System.Windows.Forms.TreeView
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.BTcreateincidentfolder = New System.Windows.Forms.Button
        Me.TVincidents = New System.Windows.Forms.TreeView
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.BTcreateaccounts = New System.Windows.Forms.Button
        Me.TVaccounts = New System.Windows.Forms.TreeView
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.BTcreateopportunities = New System.Windows.Forms.Button
        Me.TVopportunities = New System.Windows.Forms.TreeView
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.BTcreatealarms = New System.Windows.Forms.Button
        Me.TValarms = New System.Windows.Forms.TreeView
        Me.TabPage11 = New System.Windows.Forms.TabPage
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.BTtodos = New System.Windows.Forms.Button
        Me.TVtodos = New System.Windows.Forms.TreeView
        Me.TabPage12 = New System.Windows.Forms.TabPage
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.BTprojects = New System.Windows.Forms.Button
        Me.TVprojects = New System.Windows.Forms.TreeView
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel
        Me.Label41 = New System.Windows.Forms.Label
        Me.CBcontactsync = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.RBmanual = New System.Windows.Forms.RadioButton
        Me.RBstart = New System.Windows.Forms.RadioButton
        Me.RBauto = New System.Windows.Forms.RadioButton
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.TBtime = New System.Windows.Forms.TextBox
        Me.TBsyncbackdays = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.CBshowstatuswindow = New System.Windows.Forms.CheckBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.TBadditionaluser = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.TabPage10 = New System.Windows.Forms.TabPage
        Me.Button2 = New System.Windows.Forms.Button
        Me.GBemailsync = New System.Windows.Forms.GroupBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.CMBemailaccount = New System.Windows.Forms.ComboBox
        Me.CBsyncemail = New System.Windows.Forms.CheckBox
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.LBlasterror = New System.Windows.Forms.Label
        Me.LBexpiration = New System.Windows.Forms.Label
        Me.LBprocessmessage = New System.Windows.Forms.Label
        Me.LBsoftwareactivated = New System.Windows.Forms.Label
        Me.TabPage13 = New System.Windows.Forms.TabPage
        Me.Label39 = New System.Windows.Forms.Label
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel
        Me.Label8 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.GBemailsync.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Server:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Database:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(33, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Port:"
        '
        'CBencahnced
        '
        Me.CBencahnced.AutoSize = True
        Me.CBencahnced.Location = New System.Drawing.Point(79, 231)
        Me.CBencahnced.Name = "CBencahnced"
        Me.CBencahnced.Size = New System.Drawing.Size(174, 17)
        Me.CBencahnced.TabIndex = 6
        Me.CBencahnced.Text = "Use Enchanced Authentication"
        Me.CBencahnced.UseVisualStyleBackColor = True
        Me.CBencahnced.Visible = False
        '
        'CBssl
        '
        Me.CBssl.AutoSize = True
        Me.CBssl.Location = New System.Drawing.Point(79, 208)
        Me.CBssl.Name = "CBssl"
        Me.CBssl.Size = New System.Drawing.Size(124, 17)
        Me.CBssl.TabIndex = 7
        Me.CBssl.Text = "Use SSL connection"
        Me.CBssl.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 131)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Username:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 175)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Password:"
        '
        'TBusername
        '
        Me.TBusername.Location = New System.Drawing.Point(79, 128)
        Me.TBusername.Name = "TBusername"
        Me.TBusername.Size = New System.Drawing.Size(174, 20)
        Me.TBusername.TabIndex = 10
        '
        'TBpassword
        '
        Me.TBpassword.Location = New System.Drawing.Point(79, 172)
        Me.TBpassword.Name = "TBpassword"
        Me.TBpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TBpassword.Size = New System.Drawing.Size(174, 20)
        Me.TBpassword.TabIndex = 11
        '
        'BTtestconnection
        '
        Me.BTtestconnection.BackColor = System.Drawing.SystemColors.Control
        Me.BTtestconnection.Location = New System.Drawing.Point(79, 261)
        Me.BTtestconnection.Name = "BTtestconnection"
        Me.BTtestconnection.Size = New System.Drawing.Size(124, 23)
        Me.BTtestconnection.TabIndex = 12
        Me.BTtestconnection.Text = "Test Connection"
        Me.BTtestconnection.UseVisualStyleBackColor = False
        '
        'BTok
        '
        Me.BTok.BackColor = System.Drawing.SystemColors.Control
        Me.BTok.Location = New System.Drawing.Point(237, 261)
        Me.BTok.Name = "BTok"
        Me.BTok.Size = New System.Drawing.Size(50, 23)
        Me.BTok.TabIndex = 13
        Me.BTok.Text = "SAVE"
        Me.BTok.UseVisualStyleBackColor = False
        '
        'TBserver
        '
        Me.TBserver.Location = New System.Drawing.Point(79, 18)
        Me.TBserver.Name = "TBserver"
        Me.TBserver.Size = New System.Drawing.Size(174, 20)
        Me.TBserver.TabIndex = 14
        '
        'TBdatabase
        '
        Me.TBdatabase.Location = New System.Drawing.Point(79, 52)
        Me.TBdatabase.Name = "TBdatabase"
        Me.TBdatabase.Size = New System.Drawing.Size(174, 20)
        Me.TBdatabase.TabIndex = 15
        '
        'TBport
        '
        Me.TBport.Location = New System.Drawing.Point(79, 87)
        Me.TBport.Name = "TBport"
        Me.TBport.Size = New System.Drawing.Size(174, 20)
        Me.TBport.TabIndex = 16
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage13)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(566, 359)
        Me.TabControl1.TabIndex = 17
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.Label43)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.BTok)
        Me.TabPage1.Controls.Add(Me.TBport)
        Me.TabPage1.Controls.Add(Me.BTtestconnection)
        Me.TabPage1.Controls.Add(Me.TBserver)
        Me.TabPage1.Controls.Add(Me.TBpassword)
        Me.TabPage1.Controls.Add(Me.TBdatabase)
        Me.TabPage1.Controls.Add(Me.TBusername)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.CBencahnced)
        Me.TabPage1.Controls.Add(Me.CBssl)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(558, 333)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Login Info"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.Salmon
        Me.Label43.Location = New System.Drawing.Point(292, 118)
        Me.Label43.MaximumSize = New System.Drawing.Size(245, 100)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(244, 52)
        Me.Label43.TabIndex = 20
        Me.Label43.Text = "WARNING! Once a connection is established, be very careful about changing the ser" & _
            "ver or the database name. All xtuple folders in outlook will be recreated."
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        Me.Panel1.Controls.Add(Me.Label38)
        Me.Panel1.Location = New System.Drawing.Point(291, 18)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(245, 85)
        Me.Panel1.TabIndex = 17
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(97, 33)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(94, 13)
        Me.LinkLabel1.TabIndex = 20
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "help@support.example"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(13, 33)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(78, 13)
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "For help email: "
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Transparent
        Me.TabPage3.Controls.Add(Me.Panel2)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.Label10)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.BTcreateuse)
        Me.TabPage3.Controls.Add(Me.TVfolders)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(558, 333)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Contact Folder"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LinkLabel2)
        Me.Panel2.Controls.Add(Me.Label40)
        Me.Panel2.Location = New System.Drawing.Point(350, 9)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(205, 85)
        Me.Panel2.TabIndex = 25
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(97, 33)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(94, 13)
        Me.LinkLabel2.TabIndex = 20
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "help@support.example"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(13, 33)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(78, 13)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "For help email: "
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(14, 84)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(312, 13)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "3. You can also select a previously created xtuple contact folder."
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(14, 46)
        Me.Label10.MaximumSize = New System.Drawing.Size(300, 50)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(266, 26)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "2.  Click on the ""SAVE""  button below to create a new contact folder for xtuple." & _
            ""
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 9)
        Me.Label9.MaximumSize = New System.Drawing.Size(300, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(298, 26)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "1. Select a parent folder/email account which will contain the contact folder for " & _
            "xtuple."
        '
        'BTcreateuse
        '
        Me.BTcreateuse.BackColor = System.Drawing.SystemColors.Control
        Me.BTcreateuse.Location = New System.Drawing.Point(203, 277)
        Me.BTcreateuse.Name = "BTcreateuse"
        Me.BTcreateuse.Size = New System.Drawing.Size(123, 23)
        Me.BTcreateuse.TabIndex = 18
        Me.BTcreateuse.Text = "SAVE"
        Me.BTcreateuse.UseVisualStyleBackColor = False
        '
        'TVfolders
        '
        Me.TVfolders.Location = New System.Drawing.Point(8, 110)
        Me.TVfolders.Name = "TVfolders"
        Me.TVfolders.Size = New System.Drawing.Size(547, 137)
        Me.TVfolders.TabIndex = 16
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.Transparent
        Me.TabPage4.Controls.Add(Me.TabControl2)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(558, 333)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "ToDos, Alarms and Tasks"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Controls.Add(Me.TabPage8)
        Me.TabControl2.Controls.Add(Me.TabPage9)
        Me.TabControl2.Controls.Add(Me.TabPage11)
        Me.TabControl2.Controls.Add(Me.TabPage12)
        Me.TabControl2.Location = New System.Drawing.Point(3, 3)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(493, 314)
        Me.TabControl2.TabIndex = 0
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Label18)
        Me.TabPage6.Controls.Add(Me.Label17)
        Me.TabPage6.Controls.Add(Me.Label16)
        Me.TabPage6.Controls.Add(Me.BTcreateincidentfolder)
        Me.TabPage6.Controls.Add(Me.TVincidents)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(485, 288)
        Me.TabPage6.TabIndex = 0
        Me.TabPage6.Text = "Incident ToDos"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 77)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(313, 13)
        Me.Label18.TabIndex = 25
        Me.Label18.Text = "3. You can also select a previously created xtuple incident folder."
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 40)
        Me.Label17.MaximumSize = New System.Drawing.Size(350, 50)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(335, 26)
        Me.Label17.TabIndex = 24
        Me.Label17.Text = "2.  Click on the ""SAVE"" button below to create a new tasks folder for xtuple that" & _
            " will contain todos for incidents."
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 3)
        Me.Label16.MaximumSize = New System.Drawing.Size(350, 50)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(343, 26)
        Me.Label16.TabIndex = 23
        Me.Label16.Text = "1. Select a parent folder/email account which will contain the incidents folder f" & _
            "or xtuple. Alarms and to dos are treated as outlook tasks."
        '
        'BTcreateincidentfolder
        '
        Me.BTcreateincidentfolder.BackColor = System.Drawing.SystemColors.Control
        Me.BTcreateincidentfolder.Location = New System.Drawing.Point(201, 225)
        Me.BTcreateincidentfolder.Name = "BTcreateincidentfolder"
        Me.BTcreateincidentfolder.Size = New System.Drawing.Size(57, 23)
        Me.BTcreateincidentfolder.TabIndex = 19
        Me.BTcreateincidentfolder.Text = "SAVE"
        Me.BTcreateincidentfolder.UseVisualStyleBackColor = False
        '
        'TVincidents
        '
        Me.TVincidents.Location = New System.Drawing.Point(3, 102)
        Me.TVincidents.Name = "TVincidents"
        Me.TVincidents.Size = New System.Drawing.Size(476, 117)
        Me.TVincidents.TabIndex = 17
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Label19)
        Me.TabPage7.Controls.Add(Me.Label20)
        Me.TabPage7.Controls.Add(Me.Label21)
        Me.TabPage7.Controls.Add(Me.BTcreateaccounts)
        Me.TabPage7.Controls.Add(Me.TVaccounts)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(485, 288)
        Me.TabPage7.TabIndex = 1
        Me.TabPage7.Text = "Account ToDos"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(4, 92)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(320, 13)
        Me.Label19.TabIndex = 30
        Me.Label19.Text = "3. You can also select a previously created xtuple accounts folder."
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(4, 44)
        Me.Label20.MaximumSize = New System.Drawing.Size(350, 50)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(338, 39)
        Me.Label20.TabIndex = 29
        Me.Label20.Text = "2.  Click on the ""SAVE""  button below to create a new tasks folder for xtuple th" & _
            "at will contain to dos " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for accounts."
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(4, 7)
        Me.Label21.MaximumSize = New System.Drawing.Size(350, 50)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(345, 26)
        Me.Label21.TabIndex = 28
        Me.Label21.Text = "1. Select a parent folder/email account which will contain the accounts folder fo" & _
            "r xtuple. Alarms and to dos are treated as outlook tasks."
        '
        'BTcreateaccounts
        '
        Me.BTcreateaccounts.BackColor = System.Drawing.SystemColors.Control
        Me.BTcreateaccounts.Location = New System.Drawing.Point(192, 229)
        Me.BTcreateaccounts.Name = "BTcreateaccounts"
        Me.BTcreateaccounts.Size = New System.Drawing.Size(86, 23)
        Me.BTcreateaccounts.TabIndex = 27
        Me.BTcreateaccounts.Text = "SAVE"
        Me.BTcreateaccounts.UseVisualStyleBackColor = False
        '
        'TVaccounts
        '
        Me.TVaccounts.Location = New System.Drawing.Point(1, 108)
        Me.TVaccounts.Name = "TVaccounts"
        Me.TVaccounts.Size = New System.Drawing.Size(478, 115)
        Me.TVaccounts.TabIndex = 26
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.Label22)
        Me.TabPage8.Controls.Add(Me.Label23)
        Me.TabPage8.Controls.Add(Me.Label24)
        Me.TabPage8.Controls.Add(Me.BTcreateopportunities)
        Me.TabPage8.Controls.Add(Me.TVopportunities)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(485, 288)
        Me.TabPage8.TabIndex = 2
        Me.TabPage8.Text = "Opportunity ToDos"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(4, 81)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(320, 13)
        Me.Label22.TabIndex = 35
        Me.Label22.Text = "3. You can also select a previously created xtuple accounts folder."
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(4, 44)
        Me.Label23.MaximumSize = New System.Drawing.Size(350, 50)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(335, 26)
        Me.Label23.TabIndex = 34
        Me.Label23.Text = "2.  Click on the ""SAVE"" button below to create a new tasks folder for xtuple that" & _
            " will contain to dos for opportunities." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(4, 7)
        Me.Label24.MaximumSize = New System.Drawing.Size(350, 50)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(345, 26)
        Me.Label24.TabIndex = 33
        Me.Label24.Text = "1. Select a parent folder/email account which will contain the accounts folder fo" & _
            "r xtuple. Alarms and to dos are treated as outlook tasks."
        '
        'BTcreateopportunities
        '
        Me.BTcreateopportunities.BackColor = System.Drawing.SystemColors.Control
        Me.BTcreateopportunities.Location = New System.Drawing.Point(193, 229)
        Me.BTcreateopportunities.Name = "BTcreateopportunities"
        Me.BTcreateopportunities.Size = New System.Drawing.Size(85, 23)
        Me.BTcreateopportunities.TabIndex = 32
        Me.BTcreateopportunities.Text = "SAVE"
        Me.BTcreateopportunities.UseVisualStyleBackColor = False
        '
        'TVopportunities
        '
        Me.TVopportunities.Location = New System.Drawing.Point(1, 111)
        Me.TVopportunities.Name = "TVopportunities"
        Me.TVopportunities.Size = New System.Drawing.Size(481, 112)
        Me.TVopportunities.TabIndex = 31
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.Label25)
        Me.TabPage9.Controls.Add(Me.Label26)
        Me.TabPage9.Controls.Add(Me.Label27)
        Me.TabPage9.Controls.Add(Me.BTcreatealarms)
        Me.TabPage9.Controls.Add(Me.TValarms)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(485, 288)
        Me.TabPage9.TabIndex = 3
        Me.TabPage9.Text = "Alarms"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(4, 81)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(306, 13)
        Me.Label25.TabIndex = 30
        Me.Label25.Text = "3. You can also select a previously created xtuple alarms folder."
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(4, 44)
        Me.Label26.MaximumSize = New System.Drawing.Size(350, 50)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(335, 26)
        Me.Label26.TabIndex = 29
        Me.Label26.Text = "2.  Click on the ""SAVE"" button below to create a new tasks folder for xtuple that" & _
            " will contain alarms."
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(4, 7)
        Me.Label27.MaximumSize = New System.Drawing.Size(350, 50)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(331, 26)
        Me.Label27.TabIndex = 28
        Me.Label27.Text = "1. Select a parent folder/email account which will contain the alarms folder for " & _
            "xtuple. Alarms and to dos are treated as outlook tasks."
        '
        'BTcreatealarms
        '
        Me.BTcreatealarms.BackColor = System.Drawing.SystemColors.Control
        Me.BTcreatealarms.Location = New System.Drawing.Point(202, 229)
        Me.BTcreatealarms.Name = "BTcreatealarms"
        Me.BTcreatealarms.Size = New System.Drawing.Size(61, 23)
        Me.BTcreatealarms.TabIndex = 27
        Me.BTcreatealarms.Text = "SAVE"
        Me.BTcreatealarms.UseVisualStyleBackColor = False
        '
        'TValarms
        '
        Me.TValarms.Location = New System.Drawing.Point(1, 106)
        Me.TValarms.Name = "TValarms"
        Me.TValarms.Size = New System.Drawing.Size(481, 117)
        Me.TValarms.TabIndex = 26
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.Label30)
        Me.TabPage11.Controls.Add(Me.Label31)
        Me.TabPage11.Controls.Add(Me.Label32)
        Me.TabPage11.Controls.Add(Me.BTtodos)
        Me.TabPage11.Controls.Add(Me.TVtodos)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Size = New System.Drawing.Size(485, 288)
        Me.TabPage11.TabIndex = 4
        Me.TabPage11.Text = "ToDos"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(7, 95)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(302, 13)
        Me.Label30.TabIndex = 30
        Me.Label30.Text = "3. You can also select a previously created xtuple todos folder."
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(7, 55)
        Me.Label31.MaximumSize = New System.Drawing.Size(350, 50)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(335, 26)
        Me.Label31.TabIndex = 29
        Me.Label31.Text = "2.  Click on the ""SAVE"" button below to create a new tasks folder for xtuple that" & _
            " will contain unassigned todos."
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(7, 7)
        Me.Label32.MaximumSize = New System.Drawing.Size(470, 50)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(470, 50)
        Me.Label32.TabIndex = 28
        Me.Label32.Text = resources.GetString("Label32.Text")
        '
        'BTtodos
        '
        Me.BTtodos.BackColor = System.Drawing.SystemColors.Control
        Me.BTtodos.Location = New System.Drawing.Point(198, 248)
        Me.BTtodos.Name = "BTtodos"
        Me.BTtodos.Size = New System.Drawing.Size(57, 23)
        Me.BTtodos.TabIndex = 27
        Me.BTtodos.Text = "SAVE"
        Me.BTtodos.UseVisualStyleBackColor = False
        '
        'TVtodos
        '
        Me.TVtodos.Location = New System.Drawing.Point(3, 125)
        Me.TVtodos.Name = "TVtodos"
        Me.TVtodos.Size = New System.Drawing.Size(476, 117)
        Me.TVtodos.TabIndex = 26
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.Label33)
        Me.TabPage12.Controls.Add(Me.Label34)
        Me.TabPage12.Controls.Add(Me.Label35)
        Me.TabPage12.Controls.Add(Me.BTprojects)
        Me.TabPage12.Controls.Add(Me.TVprojects)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.Size = New System.Drawing.Size(485, 288)
        Me.TabPage12.TabIndex = 5
        Me.TabPage12.Text = "Project Tasks"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(7, 81)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(296, 13)
        Me.Label33.TabIndex = 30
        Me.Label33.Text = "3. You can also select a previously created xtuple task folder."
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(7, 44)
        Me.Label34.MaximumSize = New System.Drawing.Size(350, 50)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(335, 26)
        Me.Label34.TabIndex = 29
        Me.Label34.Text = "2.  Click on the ""SAVE"" button below to create a new tasks folder for xtuple tha" & _
            "t will contain project tasks." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(7, 7)
        Me.Label35.MaximumSize = New System.Drawing.Size(350, 50)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(333, 26)
        Me.Label35.TabIndex = 28
        Me.Label35.Text = "1. Select a parent folder/email account which will contain the project tasks.  xT" & _
            "uple Project tasks are treated as tasks in outlook." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'BTprojects
        '
        Me.BTprojects.BackColor = System.Drawing.SystemColors.Control
        Me.BTprojects.Location = New System.Drawing.Point(202, 229)
        Me.BTprojects.Name = "BTprojects"
        Me.BTprojects.Size = New System.Drawing.Size(57, 23)
        Me.BTprojects.TabIndex = 27
        Me.BTprojects.Text = "SAVE"
        Me.BTprojects.UseVisualStyleBackColor = False
        '
        'TVprojects
        '
        Me.TVprojects.Location = New System.Drawing.Point(4, 106)
        Me.TVprojects.Name = "TVprojects"
        Me.TVprojects.Size = New System.Drawing.Size(476, 117)
        Me.TVprojects.TabIndex = 26
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Controls.Add(Me.Panel3)
        Me.TabPage2.Controls.Add(Me.CBcontactsync)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.RBmanual)
        Me.TabPage2.Controls.Add(Me.RBstart)
        Me.TabPage2.Controls.Add(Me.RBauto)
        Me.TabPage2.Controls.Add(Me.Label37)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.TBtime)
        Me.TabPage2.Controls.Add(Me.TBsyncbackdays)
        Me.TabPage2.Controls.Add(Me.Label36)
        Me.TabPage2.Controls.Add(Me.CBshowstatuswindow)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.TBadditionaluser)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(558, 333)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Sync Options"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.LinkLabel4)
        Me.Panel3.Controls.Add(Me.Label41)
        Me.Panel3.Location = New System.Drawing.Point(344, 22)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(208, 85)
        Me.Panel3.TabIndex = 33
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.Location = New System.Drawing.Point(97, 33)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(94, 13)
        Me.LinkLabel4.TabIndex = 20
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "help@support.example"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(13, 33)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(78, 13)
        Me.Label41.TabIndex = 0
        Me.Label41.Text = "For help email: "
        '
        'CBcontactsync
        '
        Me.CBcontactsync.FormattingEnabled = True
        Me.CBcontactsync.Items.AddRange(New Object() {"Only my contacts", "All Contacts"})
        Me.CBcontactsync.Location = New System.Drawing.Point(130, 132)
        Me.CBcontactsync.Name = "CBcontactsync"
        Me.CBcontactsync.Size = New System.Drawing.Size(238, 21)
        Me.CBcontactsync.TabIndex = 32
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 135)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(107, 13)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = "For Contacts, select :"
        '
        'RBmanual
        '
        Me.RBmanual.AutoSize = True
        Me.RBmanual.Location = New System.Drawing.Point(12, 101)
        Me.RBmanual.Name = "RBmanual"
        Me.RBmanual.Size = New System.Drawing.Size(186, 17)
        Me.RBmanual.TabIndex = 30
        Me.RBmanual.TabStop = True
        Me.RBmanual.Text = "Synchronize xTuple manually and "
        Me.RBmanual.UseVisualStyleBackColor = True
        '
        'RBstart
        '
        Me.RBstart.AutoSize = True
        Me.RBstart.Location = New System.Drawing.Point(12, 78)
        Me.RBstart.Name = "RBstart"
        Me.RBstart.Size = New System.Drawing.Size(230, 17)
        Me.RBstart.TabIndex = 29
        Me.RBstart.TabStop = True
        Me.RBstart.Text = "Synchronize xTuple at start of Outlook only."
        Me.RBstart.UseVisualStyleBackColor = True
        '
        'RBauto
        '
        Me.RBauto.AutoSize = True
        Me.RBauto.Location = New System.Drawing.Point(12, 53)
        Me.RBauto.Name = "RBauto"
        Me.RBauto.Size = New System.Drawing.Size(211, 17)
        Me.RBauto.TabIndex = 28
        Me.RBauto.TabStop = True
        Me.RBauto.Text = "Synchronize xTuple automatically every"
        Me.RBauto.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(241, 255)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(32, 13)
        Me.Label37.TabIndex = 25
        Me.Label37.Text = "days."
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(270, 55)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "min."
        '
        'TBtime
        '
        Me.TBtime.Location = New System.Drawing.Point(233, 52)
        Me.TBtime.Name = "TBtime"
        Me.TBtime.Size = New System.Drawing.Size(31, 20)
        Me.TBtime.TabIndex = 1
        Me.TBtime.Text = "30"
        '
        'TBsyncbackdays
        '
        Me.TBsyncbackdays.Location = New System.Drawing.Point(173, 252)
        Me.TBsyncbackdays.MaxLength = 20
        Me.TBsyncbackdays.Name = "TBsyncbackdays"
        Me.TBsyncbackdays.Size = New System.Drawing.Size(55, 20)
        Me.TBsyncbackdays.TabIndex = 24
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(17, 255)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(136, 13)
        Me.Label36.TabIndex = 23
        Me.Label36.Text = "Synchronize going back to "
        '
        'CBshowstatuswindow
        '
        Me.CBshowstatuswindow.AutoSize = True
        Me.CBshowstatuswindow.Location = New System.Drawing.Point(210, 102)
        Me.CBshowstatuswindow.Name = "CBshowstatuswindow"
        Me.CBshowstatuswindow.Size = New System.Drawing.Size(128, 17)
        Me.CBshowstatuswindow.TabIndex = 22
        Me.CBshowstatuswindow.Text = "Show Status Window"
        Me.CBshowstatuswindow.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(14, 194)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(279, 13)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "However you may pull in ToDos assigned to another user:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(14, 167)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(305, 13)
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "Only ToDos assigned to you are pulled in to outlook by default. "
        '
        'TBadditionaluser
        '
        Me.TBadditionaluser.Location = New System.Drawing.Point(173, 220)
        Me.TBadditionaluser.Name = "TBadditionaluser"
        Me.TBadditionaluser.Size = New System.Drawing.Size(100, 20)
        Me.TBadditionaluser.TabIndex = 19
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(14, 223)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(127, 13)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "Additional Assigned User:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(264, 13)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "You can synchronize xTuple manually or automatically."
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Location = New System.Drawing.Point(210, 291)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(50, 23)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "SAVE"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.Color.Transparent
        Me.TabPage10.Controls.Add(Me.Button2)
        Me.TabPage10.Controls.Add(Me.GBemailsync)
        Me.TabPage10.Controls.Add(Me.CBsyncemail)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(558, 333)
        Me.TabPage10.TabIndex = 5
        Me.TabPage10.Text = "Email Options"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Location = New System.Drawing.Point(199, 304)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "SAVE"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'GBemailsync
        '
        Me.GBemailsync.Controls.Add(Me.Label45)
        Me.GBemailsync.Controls.Add(Me.Panel4)
        Me.GBemailsync.Controls.Add(Me.Label29)
        Me.GBemailsync.Controls.Add(Me.Label28)
        Me.GBemailsync.Controls.Add(Me.CMBemailaccount)
        Me.GBemailsync.Location = New System.Drawing.Point(6, 29)
        Me.GBemailsync.Name = "GBemailsync"
        Me.GBemailsync.Size = New System.Drawing.Size(473, 258)
        Me.GBemailsync.TabIndex = 2
        Me.GBemailsync.TabStop = False
        Me.GBemailsync.Text = "Select folder (email account) which you want to synchronize with outlook"
        Me.GBemailsync.Visible = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.Color.Yellow
        Me.Label45.Location = New System.Drawing.Point(33, 178)
        Me.Label45.MaximumSize = New System.Drawing.Size(400, 100)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(387, 26)
        Me.Label45.TabIndex = 36
        Me.Label45.Text = "WARNING: IMAP4 email accounts (such as gmail) can not be used to sync with xTuple." & _
            ""
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.LinkLabel5)
        Me.Panel4.Controls.Add(Me.Label42)
        Me.Panel4.Location = New System.Drawing.Point(113, 216)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(208, 36)
        Me.Panel4.TabIndex = 34
        '
        'LinkLabel5
        '
        Me.LinkLabel5.AutoSize = True
        Me.LinkLabel5.Location = New System.Drawing.Point(102, 12)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Size = New System.Drawing.Size(94, 13)
        Me.LinkLabel5.TabIndex = 20
        Me.LinkLabel5.TabStop = True
        Me.LinkLabel5.Text = "help@support.example"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(18, 12)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(78, 13)
        Me.Label42.TabIndex = 0
        Me.Label42.Text = "For help email: "
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.BlanchedAlmond
        Me.Label29.Location = New System.Drawing.Point(33, 127)
        Me.Label29.MaximumSize = New System.Drawing.Size(400, 100)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(398, 39)
        Me.Label29.TabIndex = 5
        Me.Label29.Text = "NOTE: For this to work, a new comment type called OUTLOOK must be created in xtupl" & _
            "e.  In xTuple go to : SYSTEM-->MASTER INFORMATION-->COMMENT TYPES"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(33, 35)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(366, 13)
        Me.Label28.TabIndex = 4
        Me.Label28.Text = "Select Email account to use (typically it will appear as the first one in this li" & _
            "st):"
        '
        'CMBemailaccount
        '
        Me.CMBemailaccount.FormattingEnabled = True
        Me.CMBemailaccount.Location = New System.Drawing.Point(36, 66)
        Me.CMBemailaccount.Name = "CMBemailaccount"
        Me.CMBemailaccount.Size = New System.Drawing.Size(418, 21)
        Me.CMBemailaccount.TabIndex = 3
        '
        'CBsyncemail
        '
        Me.CBsyncemail.AutoSize = True
        Me.CBsyncemail.Location = New System.Drawing.Point(119, 6)
        Me.CBsyncemail.Name = "CBsyncemail"
        Me.CBsyncemail.Size = New System.Drawing.Size(230, 17)
        Me.CBsyncemail.TabIndex = 0
        Me.CBsyncemail.Text = "Synchronize email for contacts with xTuple."
        Me.CBsyncemail.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.Transparent
        Me.TabPage5.Controls.Add(Me.LBlasterror)
        Me.TabPage5.Controls.Add(Me.LBexpiration)
        Me.TabPage5.Controls.Add(Me.LBprocessmessage)
        Me.TabPage5.Controls.Add(Me.LBsoftwareactivated)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(558, 333)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "System Status"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'LBlasterror
        '
        Me.LBlasterror.AutoSize = True
        Me.LBlasterror.Location = New System.Drawing.Point(13, 210)
        Me.LBlasterror.MaximumSize = New System.Drawing.Size(400, 400)
        Me.LBlasterror.Name = "LBlasterror"
        Me.LBlasterror.Size = New System.Drawing.Size(45, 13)
        Me.LBlasterror.TabIndex = 3
        Me.LBlasterror.Text = "Label30"
        '
        'LBexpiration
        '
        Me.LBexpiration.AutoSize = True
        Me.LBexpiration.Location = New System.Drawing.Point(13, 173)
        Me.LBexpiration.Name = "LBexpiration"
        Me.LBexpiration.Size = New System.Drawing.Size(52, 13)
        Me.LBexpiration.TabIndex = 2
        Me.LBexpiration.Text = "expiration"
        '
        'LBprocessmessage
        '
        Me.LBprocessmessage.AutoSize = True
        Me.LBprocessmessage.Location = New System.Drawing.Point(13, 53)
        Me.LBprocessmessage.MaximumSize = New System.Drawing.Size(400, 100)
        Me.LBprocessmessage.Name = "LBprocessmessage"
        Me.LBprocessmessage.Size = New System.Drawing.Size(112, 13)
        Me.LBprocessmessage.TabIndex = 1
        Me.LBprocessmessage.Text = "Last process message"
        '
        'LBsoftwareactivated
        '
        Me.LBsoftwareactivated.AutoSize = True
        Me.LBsoftwareactivated.Location = New System.Drawing.Point(13, 25)
        Me.LBsoftwareactivated.Name = "LBsoftwareactivated"
        Me.LBsoftwareactivated.Size = New System.Drawing.Size(96, 13)
        Me.LBsoftwareactivated.TabIndex = 0
        Me.LBsoftwareactivated.Text = "Software activated"
        '
        'TabPage13
        '
        Me.TabPage13.BackColor = System.Drawing.Color.Transparent
        Me.TabPage13.Controls.Add(Me.Label39)
        Me.TabPage13.Controls.Add(Me.LinkLabel3)
        Me.TabPage13.Controls.Add(Me.Label8)
        Me.TabPage13.Location = New System.Drawing.Point(4, 22)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Size = New System.Drawing.Size(558, 333)
        Me.TabPage13.TabIndex = 6
        Me.TabPage13.Text = "Help"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(18, 75)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(431, 13)
        Me.Label39.TabIndex = 20
        Me.Label39.Text = "Do you need additional features?  Please email us for custom modifications to this" & _
            " product."
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Location = New System.Drawing.Point(412, 28)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(94, 13)
        Me.LinkLabel3.TabIndex = 19
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "help@support.example"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(15, 28)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(379, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Do you need more help?  Do you need a 30 day trial license key? Email seltevan at "
        '
        'dbparam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(592, 383)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "dbparam"
        Me.Text = "xTuple Settings"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.GBemailsync.ResumeLayout(False)
        Me.GBemailsync.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage13.ResumeLayout(False)
        Me.TabPage13.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CBencahnced As System.Windows.Forms.CheckBox
    Friend WithEvents CBssl As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TBusername As System.Windows.Forms.TextBox
    Friend WithEvents TBpassword As System.Windows.Forms.TextBox
    Friend WithEvents BTtestconnection As System.Windows.Forms.Button
    Friend WithEvents BTok As System.Windows.Forms.Button
    Friend WithEvents TBserver As System.Windows.Forms.TextBox
    Friend WithEvents TBdatabase As System.Windows.Forms.TextBox
    Friend WithEvents TBport As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TBtime As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TVfolders As System.Windows.Forms.TreeView
    Friend WithEvents BTcreateuse As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TBadditionaluser As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents LBexpiration As System.Windows.Forms.Label
    Friend WithEvents LBprocessmessage As System.Windows.Forms.Label
    Friend WithEvents LBsoftwareactivated As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents BTcreateincidentfolder As System.Windows.Forms.Button
    Friend WithEvents TVincidents As System.Windows.Forms.TreeView
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents BTcreateaccounts As System.Windows.Forms.Button
    Friend WithEvents TVaccounts As System.Windows.Forms.TreeView
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents BTcreateopportunities As System.Windows.Forms.Button
    Friend WithEvents TVopportunities As System.Windows.Forms.TreeView
    Friend WithEvents CBshowstatuswindow As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents BTcreatealarms As System.Windows.Forms.Button
    Friend WithEvents TValarms As System.Windows.Forms.TreeView
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents GBemailsync As System.Windows.Forms.GroupBox
    Friend WithEvents CBsyncemail As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents CMBemailaccount As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents LBlasterror As System.Windows.Forms.Label
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents BTtodos As System.Windows.Forms.Button
    Friend WithEvents TVtodos As System.Windows.Forms.TreeView
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents BTprojects As System.Windows.Forms.Button
    Friend WithEvents TVprojects As System.Windows.Forms.TreeView
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents TBsyncbackdays As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents RBauto As System.Windows.Forms.RadioButton
    Friend WithEvents RBmanual As System.Windows.Forms.RadioButton
    Friend WithEvents RBstart As System.Windows.Forms.RadioButton
    Friend WithEvents CBcontactsync As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
End Class
