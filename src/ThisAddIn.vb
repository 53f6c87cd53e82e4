' Outlook add-in host class. The runtime constructs it with a service provider and then calls the
' IStartup methods Initialize, FinishInitialization and InitializeDataBindings;
' FinishInitialization raises Startup through OnStartup. The Startup handler reads settings from
' the registry into public shared fields, rebuilds a popup menu on the active explorer's menu bar,
' and may start a sync at once. Each menu button's Click handler opens a settings, about or
' activation dialog, or starts a Progress in one of two sync directions. Globals keeps the single
' instance, set during Initialize, for code elsewhere.
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Office = Microsoft.Office.Core
Imports System.Windows.Forms
Imports System.Windows.Forms.AxHost
Imports Microsoft.Office.Core

<Microsoft.VisualStudio.Tools.Applications.Runtime.StartupObjectAttribute(0), _
 Global.System.Runtime.InteropServices.ComVisible(False), _
 Global.System.Security.Permissions.PermissionSetAttribute(Global.System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
Partial Public NotInheritable Class ThisAddIn
    Inherits Microsoft.Office.Tools.AddIn
    Implements Microsoft.VisualStudio.Tools.Applications.Runtime.IStartup

    ''' <summary>
    ''' Service provider handed to the constructor. Initialize asks it for the host item and cached
    ''' data services, so it must be set before Initialize runs.
    ''' </summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Private RuntimeCallback As Microsoft.VisualStudio.Tools.Applications.Runtime.IRuntimeServiceProvider

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Private HostItemHost As Microsoft.VisualStudio.Tools.Applications.Runtime.IHostItemProvider

    ''' <summary>
    ''' Cached-data service; it can be Nothing, which InitializeCachedData checks for.
    ''' </summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Private DataHost As Microsoft.VisualStudio.Tools.Applications.Runtime.ICachedDataProvider

    ''' <summary>
    ''' Outlook application object, assigned in Initialize from the host. WithEvents lets handlers
    ''' declared with Handles Application receive its events.
    ''' </summary>
    Friend WithEvents Application As Outlook.Application

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Sub New(ByVal RuntimeCallback As Microsoft.VisualStudio.Tools.Applications.Runtime.IRuntimeServiceProvider)
        ' The base constructor needs the host item provider, so it is fetched from RuntimeCallback
        ' inline here, before the field itself is assigned on the next line.
        MyBase.New(CType(RuntimeCallback.GetService(GetType(Microsoft.VisualStudio.Tools.Applications.Runtime.IHostItemProvider)), Microsoft.VisualStudio.Tools.Applications.Runtime.IHostItemProvider), RuntimeCallback, "AddIn", Nothing, "ThisAddIn")
        Me.RuntimeCallback = RuntimeCallback
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Public Sub Initialize() Implements Microsoft.VisualStudio.Tools.Applications.Runtime.IStartup.Initialize
        ' Services are fetched here rather than kept from the constructor. HostItemHost must be
        ' set before the GetHostObject call below.
        Me.HostItemHost = CType(Me.RuntimeCallback.GetService(GetType(Microsoft.VisualStudio.Tools.Applications.Runtime.IHostItemProvider)), Microsoft.VisualStudio.Tools.Applications.Runtime.IHostItemProvider)
        Me.DataHost = CType(Me.RuntimeCallback.GetService(GetType(Microsoft.VisualStudio.Tools.Applications.Runtime.ICachedDataProvider)), Microsoft.VisualStudio.Tools.Applications.Runtime.ICachedDataProvider)
        Dim hostObject As Object = Nothing
        ' GetHostObject writes the Outlook application into hostObject through that argument,
        ' which is then cast on the next line.
        Me.HostItemHost.GetHostObject("Microsoft.Office.Interop.Outlook.Application", "Application", hostObject)
        Me.Application = CType(hostObject, Outlook.Application)
        ' Globals.ThisAddIn throws NotSupportedException if it is already set, so Initialize can
        ' succeed only once for the lifetime of Globals' shared state.
        Globals.ThisAddIn = Me
        Global.System.Windows.Forms.Application.EnableVisualStyles()
        ' Cached data is filled before controls and components are set up. BeginInitialization
        ' comes last, so everything up to EndInitialization in InitializeDataBindings runs inside
        ' one BeginInit/EndInit bracket.
        Me.InitializeCachedData()
        Me.InitializeControls()
        Me.InitializeComponents()
        Me.InitializeData()
        Me.BeginInitialization()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Public Sub FinishInitialization() Implements Microsoft.VisualStudio.Tools.Applications.Runtime.IStartup.FinishInitialization
        ' OnStartup raises the Startup event, which ThisAddIn_Startup handles; settings and the
        ' menu appear only once this call is made.
        Me.OnStartup()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Public Sub InitializeDataBindings() Implements Microsoft.VisualStudio.Tools.Applications.Runtime.IStartup.InitializeDataBindings
        ' BindToData is empty, so this method's only effect is closing the BeginInit opened in
        ' Initialize.
        Me.BindToData()
        Me.EndInitialization()
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Overrides Sub OnShutdown()
        MyBase.OnShutdown()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub InitializeCachedData()
        ' Without a cached-data service there is nothing to restore, so the method returns
        ' quietly.
        If (Me.DataHost Is Nothing) Then
            Return
        End If
        ' Members are filled only when the host reports the cache as initialized; otherwise they
        ' keep their declared values.
        If Me.DataHost.IsCacheInitialized Then
            Me.DataHost.FillCachedData(Me)
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub InitializeData()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub BindToData()
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub StartCaching(ByVal MemberName As String)
        ' StartCaching, StopCaching, IsCached and NeedsFill all forward to DataHost, passing Me as
        ' the owning object and naming the member.
        Me.DataHost.StartCaching(Me, MemberName)
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub StopCaching(ByVal MemberName As String)
        Me.DataHost.StopCaching(Me, MemberName)
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function IsCached(ByVal MemberName As String) As Boolean
        Return Me.DataHost.IsCached(Me, MemberName)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub BeginInitialization()
        Me.BeginInit()
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub EndInitialization()
        Me.EndInit()
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub InitializeControls()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub InitializeComponents()
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function NeedsFill(ByVal MemberName As String) As Boolean
        Return Me.DataHost.NeedsFill(Me, MemberName)
    End Function

    Public Const CNSTkey As String = "KEY_PLACEHOLDER"
    Public Const CNSTversion As String = "2.0"
    Public Const CNSTcontactfoldername As String = "xTupleContacts"
    Public Const CNSTincidentfoldername As String = "xTupleIncidents"
    Public Const CNSTaccountfoldername As String = "xTupleAccounts"
    Public Const CNSTopportunityfoldername As String = "xTupleOpportunity"
    Public Const CNSTtodosfoldername As String = "xTupleToDos"
    Public Const CNSTprojecttasks As String = "xTupleProjectTasks"
    Public Const CNSTalarmfoldername As String = "xTupleAlarms"
    ''' <summary>
    ''' Registry key path passed to every read_registry_value call in ThisAddIn_Startup; the
    ''' trailing backslash is part of the constant.
    ''' </summary>
    Public Const CNSTregistryhive As String = "SOFTWARE\dravitra.com\xtuple\outlook\"
    Public Const CNSTnotedivider As String = "=====TODO NOTES=====WARNING, DO NOT MODIFY THIS LINE OR ANYTHING ABOVE IT, ONLY CHANGES BELOW THIS LINE WILL BE SYNCHED WITH xTuple NOTES USING Outlook --> xTuple SYNC OPTION=========" ' notes divider for todos
    Public Const CNSTprojectnotedivider As String = "=====PROJECT TASK NOTES=====WARNING, DO NOT MODIFY THIS LINE OR ANYTHING ABOVE IT, ONLY CHANGES BELOW THIS LINE WILL BE SYNCHED WITH xTuple NOTES USING Outlook --> xTuple SYNC OPTION=========" ' notes divider for projecttasks
    ''' <summary>
    ''' Shared copy of Application, set at startup, so that code holding no ThisAddIn instance can
    ''' reach it.
    ''' </summary>
    Public Shared trustedapp As Outlook.Application
    Public Shared PGsyncmode As Integer = 0
    ''' <summary>
    ''' Negative day offset; it stays -7 unless the _syncbackdays registry value overrides it at
    ''' startup.
    ''' </summary>
    Public Shared PGsyncbackdays As Integer = -7 ' sets backwards sync date for Outlook to xTuple sync
    Public Shared PGerror As String = ""
    Public Shared PGserver As String = ""
    Public Shared PGport As String = ""
    Public Shared PGdb As String = ""
    Public Shared PGssl As Boolean = False
    Public Shared PGenchanced As Boolean = False
    Public Shared PGuser As String = ""
    Public Shared PGpass As String = ""
    Public Shared PGtime As String = ""
    Public Shared PGdefaulttime As String = "1"
    Public Shared PGcontactfolder As String = ""
    Public Shared PGmanualactivation As String = ""
    Public Shared PGcalendarfolder As String = ""
    Public Shared PGregistrationid As String = ""
    Public Shared PGalarmfolder As String = ""
    ''' <summary>
    ''' Read from _howtoactivate at startup with manual as the default; activate_sync acts only on
    ''' auto and start.
    ''' </summary>
    Public Shared PGhowtoactivate As String = "manual" ' "manual" or "auto" or "start"
    Public Shared PGexiskey As String = ""
    Public Shared PGexpirationDate As String = ""
    Public Shared PGincidentsfolder As String = ""
    Public Shared PGaccountsfolder As String = ""
    Public Shared PGopportunityfolder As String = ""
    Public Shared PGtodosfolder As String = ""
    Public Shared PGprojecttasksfolder As String = ""
    ''' <summary>
    ''' Held as text and turned into a Boolean with CBool by the sync menu handlers. "True" or
    ''' "False" in any letter case convert, while other non-numeric text makes CBool throw
    ''' InvalidCastException.
    ''' </summary>
    Public Shared PGshowstatuswindow As String = "True"
    Public Shared PGsyncemail As Boolean = False ' sets sync email with contacts
    Public Shared PGemailaccount As String = ""
    Public Shared PGcontactusersync As String = ""
    Public Shared PGadditionaluser As String = ""

    ''' <summary>
    ''' For auto or start, constructs a Progress with an empty argument and never calls Show on it,
    ''' unlike the sync menu handlers. For manual, or any other value, it does nothing.
    ''' </summary>
    Public Shared Sub activate_sync()
        If ThisAddIn.PGhowtoactivate = "auto" Or ThisAddIn.PGhowtoactivate = "start" Then
            Dim y As New Progress("")
        End If
    End Sub

    ''' <summary>
    ''' Menu objects live in fields, not locals, so the COM wrappers and the Click handlers attached
    ''' to them stay referenced for the add-in's lifetime.
    ''' </summary>
    Private cbMenuBar As Office.CommandBar
    Private cbMenu As Office.CommandBarPopup
    Private cbMenuItem1 As Office.CommandBarButton
    Private cbMenuItem2 As Office.CommandBarButton
    Private cbMenuItem3 As Office.CommandBarButton
    Private cbMenuItem4 As Office.CommandBarButton
    Private cbMenuItem5 As Office.CommandBarButton
    ''' <summary>
    ''' Tag written onto the popup in AddMenuBar and searched for in RemoveMenubar; both must use
    ''' the same value.
    ''' </summary>
    Private sTag As String = "xTuple Menu"
    Private WithEvents inspectors As Outlook.Inspectors

    Private Sub ThisAddIn_Startup(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Startup
        Dim objregistry As New registry
        trustedapp = Me.Application
        ' Connection fields are handed to set_pg_values first; the remaining settings are read one
        ' by one below.
        objregistry.set_pg_values(ThisAddIn.PGdb, ThisAddIn.PGserver, ThisAddIn.PGport, ThisAddIn.PGenchanced, ThisAddIn.PGssl, ThisAddIn.PGuser, ThisAddIn.PGpass, ThisAddIn.PGtime)

        ' Each read passes the key path, a value name, a default, and a flag that is True only for
        ' the three _seltevan entries.
        ThisAddIn.PGcontactfolder = objregistry.read_registry_value(ThisAddIn.CNSTregistryhive, "_contactfolder", "", False)
        ThisAddIn.PGincidentsfolder = objregistry.read_registry_value(ThisAddIn.CNSTregistryhive, "_incidentsfolder", "", False)
        ThisAddIn.PGaccountsfolder = objregistry.read_registry_value(ThisAddIn.CNSTregistryhive, "_accountsfolder", "", False)
        ThisAddIn.PGalarmfolder = objregistry.read_registry_value(ThisAddIn.CNSTregistryhive, "_alarmsfolder", "", False)
        ThisAddIn.PGopportunityfolder = objregistry.read_registry_value(ThisAddIn.CNSTregistryhive, "_opportunityfolder", "", False)
        ThisAddIn.PGhowtoactivate = objregistry.read_registry_value(ThisAddIn.CNSTregistryhive, "_howtoactivate", "manual", False)
        ThisAddIn.PGadditionaluser = objregistry.read_registry_value(ThisAddIn.CNSTregistryhive, "_additionaluser", "", False)
        ThisAddIn.PGcalendarfolder = objregistry.read_registry_value(ThisAddIn.CNSTregistryhive, "_calendarfolder", "", False)
        ThisAddIn.PGtodosfolder = objregistry.read_registry_value(ThisAddIn.CNSTregistryhive, "_todosunassignedfolder", "", False)
        ThisAddIn.PGprojecttasksfolder = objregistry.read_registry_value(ThisAddIn.CNSTregistryhive, "_projecttaskfolder", "", False)
        ThisAddIn.PGshowstatuswindow = objregistry.read_registry_value(ThisAddIn.CNSTregistryhive, "_showstatuswindow", "True", False)
        ThisAddIn.PGregistrationid = objregistry.read_registry_value(ThisAddIn.CNSTregistryhive, "_seltevan1", "0", True)
        ThisAddIn.PGexiskey = objregistry.read_registry_value(ThisAddIn.CNSTregistryhive, "_seltevan2", "", True)
        ' The expiration default is today's date in the current culture's short format, so its
        ' text form varies with regional settings.
        ThisAddIn.PGexpirationDate = objregistry.read_registry_value(ThisAddIn.CNSTregistryhive, "_seltevan3", System.DateTime.Now.ToShortDateString, True)
        ThisAddIn.PGemailaccount = objregistry.read_registry_value(ThisAddIn.CNSTregistryhive, "_EmailAccount", "", False)
        ' CInt converts the stored text, with "-7" as the default. A value that is not numeric
        ' throws here, before the menu is built.
        ThisAddIn.PGsyncbackdays = CInt(objregistry.read_registry_value(ThisAddIn.CNSTregistryhive, "_syncbackdays", CStr(-7), False))
        ' The default CStr(False) is "False", matching PGsyncemail's declared value. CBool accepts
        ' True/False text or a number such as "1".
        ThisAddIn.PGsyncemail = CBool(objregistry.read_registry_value(ThisAddIn.CNSTregistryhive, "_EmailOn", CStr(False), False))
        ThisAddIn.PGcontactusersync = objregistry.read_registry_value(ThisAddIn.CNSTregistryhive, "_contactusersync", "Only my contacts", False)


        ' Any popups carrying sTag are deleted before one is added, so a reload does not leave
        ' duplicate menus.
        RemoveMenubar()
        RemoveMenubar()
        AddMenuBar()
        ' Runs last, once all settings are read and the menu exists.
        activate_sync()

    End Sub

    ''' <summary>
    ''' Each handler acts only when the button caption equals the text AddMenuBar gave it. A caption
    ''' changed in one place and not the other leaves the button doing nothing.
    ''' </summary>
    Public Sub MenuItem1_Click(ByVal buttonControl As CommandBarButton, ByRef Cancel As Boolean)

        If buttonControl.Caption = "xTuple Settings" Then
            ' ShowDialog opens dbparam modally, blocking the calling thread until it closes.
            Dim x As New dbparam
            x.ShowDialog()
        End If
    End Sub

    Public Sub MenuItem2_Click(ByVal buttonControl As CommandBarButton, ByRef Cancel As Boolean)
        If buttonControl.Caption = "About" Then
            Dim x As New AboutBox
            x.ShowDialog()
        End If
    End Sub
    Public Sub MenuItem4_Click(ByVal buttonControl As CommandBarButton, ByRef Cancel As Boolean)
        If buttonControl.Caption = "Activate" Then
            Dim x As New Registration
            x.ShowDialog()
        End If
    End Sub
    Public Sub MenuItem3_Click(ByVal buttonControl As CommandBarButton, ByRef Cancel As Boolean)
        If buttonControl.Caption = "Sync xTuple --> Outlook" Then
            ' "auto" goes with this button's direction and "manual" with the reverse one. The
            ' Progress is always constructed, and Show is called only when PGshowstatuswindow
            ' converts to True.
            Dim x As New Progress("auto")
            If CBool(ThisAddIn.PGshowstatuswindow) = True Then
                x.Show()
            End If
        End If
    End Sub
    Public Sub MenuItem5_Click(ByVal buttonControl As CommandBarButton, ByRef Cancel As Boolean)
        If buttonControl.Caption = "Sync Outlook --> xTuple" Then
            Dim x As New Progress("manual")
            If CBool(ThisAddIn.PGshowstatuswindow) = True Then
                x.Show()
            End If
        End If
    End Sub

    Private Sub RemoveMenubar()
        Try
            Dim cb As CommandBarPopup
            Do
                ' FindControl looks for a visible popup tagged sTag, searching nested controls
                ' too. Each popup found is deleted as a temporary deletion, and the loop ends once
                ' FindControl returns Nothing.
                cb = Application.ActiveExplorer.CommandBars.ActiveMenuBar.FindControl(Office.MsoControlType.msoControlPopup, , sTag, True, True)
                If cb Is Nothing Then Exit Do
                cb.Delete(True)
            Loop

        Catch ex As Exception
            ' Errors, such as having no active explorer, are shown to the user and swallowed, so
            ' startup carries on.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the "xTuple" popup, tagged sTag, to the active menu bar with one button for each
    ''' MenuItemN_Click handler. It has no picture: getImage needs COM support that is not there.
    ''' </summary>
    Private Sub AddMenuBar()
        Try
            cbMenuBar = Application.ActiveExplorer.CommandBars.ActiveMenuBar
            ' The last argument True adds the popup as a temporary control, which Office discards
            ' when the application closes, so the menu is rebuilt on each start.
            cbMenu = CType(cbMenuBar.Controls.Add(Office.MsoControlType.msoControlPopup, , , , True), Office.CommandBarPopup)
            cbMenu.Caption = "xTuple"
            cbMenu.Tag = sTag
            ' Items appear in the order added, so Activate sits before both sync buttons even
            ' though the field numbering puts it fourth.
            cbMenuItem1 = AddMenuItem("xTuple Settings")
            AddHandler cbMenuItem1.Click, AddressOf MenuItem1_Click
            cbMenuItem2 = AddMenuItem("About")
            AddHandler cbMenuItem2.Click, AddressOf MenuItem2_Click
            cbMenuItem4 = AddMenuItem("Activate")
            AddHandler cbMenuItem4.Click, AddressOf MenuItem4_Click
            cbMenuItem3 = AddMenuItem("Sync xTuple --> Outlook")
            AddHandler cbMenuItem3.Click, AddressOf MenuItem3_Click
            cbMenuItem5 = AddMenuItem("Sync Outlook --> xTuple")
            AddHandler cbMenuItem5.Click, AddressOf MenuItem5_Click
        Catch ex As Exception
            ' An exception partway through leaves the buttons added so far in place, and none of
            ' the rest get handlers.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Function AddMenuItem(ByVal caption As String) As Office.CommandBarButton
        ' Adds a temporary button under cbMenu, which AddMenuBar must have set first; the caller
        ' attaches the Click handler.
        Dim button As Office.CommandBarButton = CType(cbMenu.Controls.Add(Office.MsoControlType.msoControlButton, , , , True), Office.CommandBarButton)
        button.Caption = caption
        Return button
    End Function

    Private Sub ShowCommandBars()
    End Sub

    ''' <summary>
    ''' Subclasses AxHost only to reach its protected shared GetIPictureFromPicture. Convert is
    ''' Shared, so no instance is needed.
    ''' </summary>
    Public Class ConvertImage
        Inherits AxHost

        Public Sub New()
            MyBase.New("59EE46BA-677D-4d20-BF10-8D8067CB8B32")
        End Sub

        Public Shared Function Convert(ByVal Image As System.Drawing.Image) As stdole.IPictureDisp

            ' Wraps a .NET Image as the IPictureDisp that Office command bar buttons use for
            ' pictures.
            Convert = CType(AxHost.GetIPictureFromPicture(Image), stdole.IPictureDisp)
        End Function
    End Class

    ''' <summary>
    ''' Loads the exislogo icon, passes it through an ImageList to get an Image, and converts that.
    ''' On any exception it shows the message and returns Nothing.
    ''' </summary>
    Private Function getImage() As stdole.IPictureDisp
        Dim ret As stdole.IPictureDisp = Nothing
        Try
            Dim theIcon As System.Drawing.Icon = My.Resources.exislogo ' click on picture in Properties(resources) cickable dropdown to get name
            Using theImageList As New ImageList
                theImageList.Images.Add(theIcon)

                ret = ConvertImage.Convert(theImageList.Images(0))
            End Using

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        Return ret
    End Function



End Class

''' <summary>
''' Holds the single ThisAddIn instance for code outside the class.
''' </summary>
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend NotInheritable Class Globals

    Private Shared _ThisAddIn As Global.CalveVex.ThisAddIn

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Sub New()
    End Sub

    Friend Shared Property ThisAddIn() As Global.CalveVex.ThisAddIn
        Get
            Return _ThisAddIn
        End Get
        Set(ByVal value As Global.CalveVex.ThisAddIn)
            ' The first assignment is kept and any later one throws NotSupportedException.
            ' Assigning Nothing first leaves the slot open.
            If (_ThisAddIn Is Nothing) Then
                _ThisAddIn = value
            Else
                Throw New System.NotSupportedException()
            End If
        End Set
    End Property
End Class
