' Stand-in for Outlook's object model (Microsoft.Office.Interop.Outlook): only the members that the
' add-in and the stand-in host call. The session's stores, folders and items live in one XML file,
' loaded when the Application is made and written on every Save, Add and Delete.
Imports System.Collections
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports System.Xml.Linq

Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olMailItem = 0
        olContactItem = 2
        olTaskItem = 3
    End Enum

    Public Enum OlDefaultFolders
        olFolderInbox = 6
        olFolderContacts = 10
        olFolderTasks = 13
    End Enum

    Public Enum OlTaskStatus
        olTaskNotStarted = 0
        olTaskInProgress = 1
        olTaskComplete = 2
        olTaskWaiting = 3
        olTaskDeferred = 4
    End Enum

    Public Enum OlUserPropertyType
        olText = 1
    End Enum

    Public Class Application
        Friend ReadOnly Document As XDocument
        Private ReadOnly storeFile As String
        Private ReadOnly explorer As New Explorer

        Public Sub New(ByVal storeFile As String)
            Me.storeFile = storeFile
            If File.Exists(storeFile) Then
                Document = XDocument.Load(storeFile)
            Else
                Document = New XDocument(New XElement("outlook"))
                Dim store As MAPIFolder = Session.Folders.Add("Personal Folders", OlDefaultFolders.olFolderInbox)
                store.Folders.Add("Contacts", OlDefaultFolders.olFolderContacts)
                store.Folders.Add("Tasks", OlDefaultFolders.olFolderTasks)
                store.Folders.Add("Inbox", OlDefaultFolders.olFolderInbox)
            End If
        End Sub

        Public ReadOnly Property Session() As [NameSpace]
            Get
                Return New [NameSpace](Me)
            End Get
        End Property

        ''' <summary>
        ''' The one explorer comes back even before any window is shown, while Outlook's
        ''' ActiveExplorer gives Nothing when no explorer is open.
        ''' </summary>
        Public Function ActiveExplorer() As Explorer
            Return explorer
        End Function

        Friend Sub Save()
            Document.Save(storeFile)
        End Sub
    End Class

    Public Class Explorer
        Private ReadOnly bars As New Microsoft.Office.Core.CommandBars

        Public ReadOnly Property CommandBars() As Microsoft.Office.Core.CommandBars
            Get
                Return bars
            End Get
        End Property
    End Class

    Public Class Inspectors
    End Class

    Public Class [NameSpace]
        Private ReadOnly app As Application

        Friend Sub New(ByVal app As Application)
            Me.app = app
        End Sub

        ''' <summary>The top-level folders: one for each store.</summary>
        Public ReadOnly Property Folders() As Folders
            Get
                Return New Folders(app, app.Document.Root)
            End Get
        End Property
    End Class

    Public Class Folders
        Implements IEnumerable
        Private ReadOnly app As Application
        Private ReadOnly parent As XElement

        Friend Sub New(ByVal app As Application, ByVal parent As XElement)
            Me.app = app
            Me.parent = parent
        End Sub

        Private Function list() As List(Of XElement)
            Return parent.Elements("folder").ToList()
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return list().Count
            End Get
        End Property

        ''' <summary>A 1-based position or a folder name; a missing name throws, as Outlook does.</summary>
        Default Public ReadOnly Property Item(ByVal index As Object) As MAPIFolder
            Get
                Dim node As XElement
                If TypeOf index Is String Then
                    node = list().FirstOrDefault(Function(f) CStr(f.Attribute("name")) = CStr(index))
                    If node Is Nothing Then Throw New System.Runtime.InteropServices.COMException("The folder " & CStr(index) & " does not exist.")
                Else
                    ' A position outside 1 to Count throws ArgumentOutOfRangeException from the
                    ' list, where Outlook raises a COMException.
                    node = list()(CInt(index) - 1)
                End If
                Return New MAPIFolder(app, node)
            End Get
        End Property

        Public Function Add(ByVal Name As String, Optional ByVal Type As Object = Nothing) As MAPIFolder
            If list().Any(Function(f) CStr(f.Attribute("name")) = Name) Then
                Throw New System.Runtime.InteropServices.COMException("A folder named " & Name & " already exists.")
            End If
            ' With Type omitted the new folder holds mail whatever its parent holds, while Outlook
            ' gives it the parent folder's type.
            Dim itemType As OlItemType = OlItemType.olMailItem
            If Type IsNot Nothing Then
                Select Case CType(Type, OlDefaultFolders)
                    Case OlDefaultFolders.olFolderContacts : itemType = OlItemType.olContactItem
                    Case OlDefaultFolders.olFolderTasks : itemType = OlItemType.olTaskItem
                End Select
            End If
            Dim node As New XElement("folder", New XAttribute("name", Name), New XAttribute("type", itemType.ToString()))
            parent.Add(node)
            app.Save()
            Return New MAPIFolder(app, node)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list().Select(Function(f) New MAPIFolder(app, f)).GetEnumerator()
        End Function
    End Class

    Public Class MAPIFolder
        Private ReadOnly app As Application
        Private ReadOnly node As XElement

        Friend Sub New(ByVal app As Application, ByVal node As XElement)
            Me.app = app
            Me.node = node
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return CStr(node.Attribute("name"))
            End Get
        End Property

        Public ReadOnly Property DefaultItemType() As OlItemType
            Get
                Return CType([Enum].Parse(GetType(OlItemType), CStr(node.Attribute("type"))), OlItemType)
            End Get
        End Property

        Public ReadOnly Property Folders() As Folders
            Get
                Return New Folders(app, node)
            End Get
        End Property

        Public ReadOnly Property Items() As Items
            Get
                Return New Items(app, node)
            End Get
        End Property

        Public Sub Delete()
            ' The folder and all it holds leave the store for good, while Outlook's Delete moves a
            ' folder to Deleted Items.
            node.Remove()
            app.Save()
        End Sub
    End Class

    Public Class Items
        Implements IEnumerable
        Private ReadOnly app As Application
        Private ReadOnly folder As XElement

        Friend Sub New(ByVal app As Application, ByVal folder As XElement)
            Me.app = app
            Me.folder = folder
        End Sub

        Private Function list() As List(Of OutlookItem)
            Return folder.Elements("item").Select(Function(i) OutlookItem.Wrap(app, folder, i)).ToList()
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return folder.Elements("item").Count()
            End Get
        End Property

        ''' <summary>
        ''' Only a 1-based position is taken here, while Outlook's Items also accepts a value of the
        ''' items' default property, such as a subject.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As OutlookItem
            Get
                Return list()(index - 1)
            End Get
        End Property

        ''' <summary>The new item belongs to this folder once it is saved.</summary>
        Public Function Add(Optional ByVal Type As Object = Nothing) As OutlookItem
            ' Type must convert to OlItemType, so a message class name, which Outlook's Items.Add
            ' also takes, fails here.
            Dim itemType As OlItemType = CType(If(Type, CInt(New MAPIFolder(app, folder).DefaultItemType)), OlItemType)
            Return OutlookItem.Wrap(app, folder, New XElement("item", New XAttribute("type", itemType.ToString())))
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list().GetEnumerator()
        End Function
    End Class
End Namespace
