' Stand-in for the VSTO runtime (Microsoft.VisualStudio.Tools.Applications.Runtime and
' Microsoft.Office.Tools.AddIn) and for the part of Office that loads an add-in: AddInLoader makes
' the class marked StartupObjectAttribute, hands it the Outlook Application through
' IHostItemProvider and calls the IStartup methods in the order VSTO does.
Imports System.Linq

Namespace Microsoft.VisualStudio.Tools.Applications.Runtime

    <AttributeUsage(AttributeTargets.Class)> _
    Public NotInheritable Class StartupObjectAttribute
        Inherits Attribute

        Public Sub New(ByVal index As Integer)
        End Sub
    End Class

    Public Interface IRuntimeServiceProvider
        Function GetService(ByVal serviceType As Type) As Object
    End Interface

    Public Interface IHostItemProvider
        Sub GetHostObject(ByVal primaryType As String, ByVal primaryCookie As String, ByRef hostObject As Object)
    End Interface

    Public Interface ICachedDataProvider
        ReadOnly Property IsCacheInitialized() As Boolean
        Sub FillCachedData(ByVal hostItem As Object)
        Sub StartCaching(ByVal hostItem As Object, ByVal memberName As String)
        Sub StopCaching(ByVal hostItem As Object, ByVal memberName As String)
        Function IsCached(ByVal hostItem As Object, ByVal memberName As String) As Boolean
        Function NeedsFill(ByVal hostItem As Object, ByVal memberName As String) As Boolean
    End Interface

    Public Interface IStartup
        Sub Initialize()
        Sub InitializeDataBindings()
        Sub FinishInitialization()
    End Interface
End Namespace

Namespace Microsoft.Office.Tools

    Public Class AddIn
        Public Event Startup As EventHandler
        Public Event Shutdown As EventHandler

        Public Sub New(ByVal hostItemProvider As Microsoft.VisualStudio.Tools.Applications.Runtime.IHostItemProvider, ByVal runtimeCallback As Microsoft.VisualStudio.Tools.Applications.Runtime.IRuntimeServiceProvider, ByVal primaryCookie As String, ByVal container As Object, ByVal identifier As String)
        End Sub

        Protected Sub BeginInit()
        End Sub

        Protected Sub EndInit()
        End Sub

        Protected Overridable Sub OnStartup()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub

        Public Overridable Sub OnShutdown()
            RaiseEvent Shutdown(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace

Namespace OfficeStandIn

    ''' <summary>Loads an add-in assembly into the running Outlook as Office does.</summary>
    Public NotInheritable Class AddInLoader
        Implements Microsoft.VisualStudio.Tools.Applications.Runtime.IRuntimeServiceProvider, Microsoft.VisualStudio.Tools.Applications.Runtime.IHostItemProvider
        Private ReadOnly app As Microsoft.Office.Interop.Outlook.Application

        Private Sub New(ByVal app As Microsoft.Office.Interop.Outlook.Application)
            Me.app = app
        End Sub

        Public Shared Function Load(ByVal assembly As Reflection.Assembly, ByVal app As Microsoft.Office.Interop.Outlook.Application) As Microsoft.Office.Tools.AddIn
            Dim startupType As Type = assembly.GetTypes().First(Function(t) t.IsDefined(GetType(Microsoft.VisualStudio.Tools.Applications.Runtime.StartupObjectAttribute), False))
            Dim addIn As Object = Activator.CreateInstance(startupType, New AddInLoader(app))
            Dim startup As Microsoft.VisualStudio.Tools.Applications.Runtime.IStartup = CType(addIn, Microsoft.VisualStudio.Tools.Applications.Runtime.IStartup)
            startup.Initialize()
            startup.InitializeDataBindings()
            startup.FinishInitialization()
            Return CType(addIn, Microsoft.Office.Tools.AddIn)
        End Function

        Public Function GetService(ByVal serviceType As Type) As Object Implements Microsoft.VisualStudio.Tools.Applications.Runtime.IRuntimeServiceProvider.GetService
            If serviceType.IsInstanceOfType(Me) Then Return Me
            Return Nothing
        End Function

        Public Sub GetHostObject(ByVal primaryType As String, ByVal primaryCookie As String, ByRef hostObject As Object) Implements Microsoft.VisualStudio.Tools.Applications.Runtime.IHostItemProvider.GetHostObject
            hostObject = app
        End Sub
    End Class
End Namespace
