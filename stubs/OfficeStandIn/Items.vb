' Stand-in for Outlook's items (contacts, tasks, mail) and their user properties: each item is an
' <item> element of its folder in the stand-in's XML store, one child element a property.
Imports System.Globalization
Imports System.Linq
Imports System.Xml.Linq

Namespace Microsoft.Office.Interop.Outlook

    Public MustInherit Class OutlookItem
        ''' <summary>Outlook's date for "None".</summary>
        Private Shared ReadOnly NoDate As New Date(4501, 1, 1)
        Private ReadOnly app As Application
        Private ReadOnly folder As XElement
        Friend ReadOnly Node As XElement

        Protected Sub New(ByVal app As Application, ByVal folder As XElement, ByVal node As XElement)
            Me.app = app
            Me.folder = folder
            Me.Node = node
        End Sub

        ''' <summary>
        ''' Any type other than contact or task is read as mail, while Outlook has further item
        ''' kinds, such as appointments, each with its own class.
        ''' </summary>
        Friend Shared Function Wrap(ByVal app As Application, ByVal folder As XElement, ByVal node As XElement) As OutlookItem
            Select Case CStr(node.Attribute("type"))
                Case OlItemType.olContactItem.ToString() : Return New ContactItem(app, folder, node)
                Case OlItemType.olTaskItem.ToString() : Return New TaskItem(app, folder, node)
                Case Else : Return New MailItem(app, folder, node)
            End Select
        End Function

        Protected Function GetText(ByVal name As String) As String
            Return If(CStr(Node.Element(name)), "")
        End Function

        Protected Sub SetText(ByVal name As String, ByVal value As String)
            Node.SetElementValue(name, If(value, ""))
        End Sub

        Protected Function GetDate(ByVal name As String) As Date
            Dim text As String = GetText(name)
            If text = "" Then Return NoDate
            Return Date.Parse(text, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind)
        End Function

        Protected Sub SetDate(ByVal name As String, ByVal value As Date)
            SetText(name, value.ToString("s", CultureInfo.InvariantCulture))
        End Sub

        Public ReadOnly Property LastModificationTime() As Date
            Get
                Return GetDate("LastModificationTime")
            End Get
        End Property

        Public ReadOnly Property UserProperties() As UserProperties
            Get
                Return New UserProperties(Node)
            End Get
        End Property

        Public Sub Save()
            SetDate("LastModificationTime", Date.Now)
            If Node.Parent Is Nothing Then folder.Add(Node)
            app.Save()
        End Sub

        ''' <summary>
        ''' The item leaves the store for good here, while Outlook's Delete moves it to the Deleted
        ''' Items folder.
        ''' </summary>
        Public Sub Delete()
            If Node.Parent IsNot Nothing Then Node.Remove()
            app.Save()
        End Sub
    End Class

    Public Class ContactItem
        Inherits OutlookItem

        Friend Sub New(ByVal app As Application, ByVal folder As XElement, ByVal node As XElement)
            MyBase.New(app, folder, node)
        End Sub

        Public Property FirstName() As String
            Get
                Return GetText("FirstName")
            End Get
            Set(ByVal value As String)
                SetText("FirstName", value)
            End Set
        End Property

        Public Property LastName() As String
            Get
                Return GetText("LastName")
            End Get
            Set(ByVal value As String)
                SetText("LastName", value)
            End Set
        End Property

        Public Property JobTitle() As String
            Get
                Return GetText("JobTitle")
            End Get
            Set(ByVal value As String)
                SetText("JobTitle", value)
            End Set
        End Property

        Public Property CompanyName() As String
            Get
                Return GetText("CompanyName")
            End Get
            Set(ByVal value As String)
                SetText("CompanyName", value)
            End Set
        End Property

        Public Property BusinessTelephoneNumber() As String
            Get
                Return GetText("BusinessTelephoneNumber")
            End Get
            Set(ByVal value As String)
                SetText("BusinessTelephoneNumber", value)
            End Set
        End Property

        Public Property Email1Address() As String
            Get
                Return GetText("Email1Address")
            End Get
            Set(ByVal value As String)
                SetText("Email1Address", value)
            End Set
        End Property
    End Class

    Public Class TaskItem
        Inherits OutlookItem

        Friend Sub New(ByVal app As Application, ByVal folder As XElement, ByVal node As XElement)
            MyBase.New(app, folder, node)
        End Sub

        Public Property Subject() As String
            Get
                Return GetText("Subject")
            End Get
            Set(ByVal value As String)
                SetText("Subject", value)
            End Set
        End Property

        Public Property Body() As String
            Get
                Return GetText("Body")
            End Get
            Set(ByVal value As String)
                SetText("Body", value)
            End Set
        End Property

        Public Property StartDate() As Date
            Get
                Return GetDate("StartDate")
            End Get
            Set(ByVal value As Date)
                SetDate("StartDate", value)
            End Set
        End Property

        Public Property DueDate() As Date
            Get
                Return GetDate("DueDate")
            End Get
            Set(ByVal value As Date)
                SetDate("DueDate", value)
            End Set
        End Property

        Public Property Status() As OlTaskStatus
            Get
                Dim text As String = GetText("Status")
                If text = "" Then Return OlTaskStatus.olTaskNotStarted
                Return CType([Enum].Parse(GetType(OlTaskStatus), text), OlTaskStatus)
            End Get
            Set(ByVal value As OlTaskStatus)
                SetText("Status", value.ToString())
            End Set
        End Property

        Public Property ReminderSet() As Boolean
            Get
                Return GetText("ReminderSet") = "true"
            End Get
            Set(ByVal value As Boolean)
                SetText("ReminderSet", value.ToString().ToLowerInvariant())
            End Set
        End Property

        Public Property ReminderTime() As Date
            Get
                Return GetDate("ReminderTime")
            End Get
            Set(ByVal value As Date)
                SetDate("ReminderTime", value)
            End Set
        End Property
    End Class

    Public Class MailItem
        Inherits OutlookItem

        Friend Sub New(ByVal app As Application, ByVal folder As XElement, ByVal node As XElement)
            MyBase.New(app, folder, node)
        End Sub

        ''' <summary>
        ''' Subject and Body are read-only here, unlike Outlook's MailItem, where both can be set.
        ''' </summary>
        Public ReadOnly Property Subject() As String
            Get
                Return GetText("Subject")
            End Get
        End Property

        Public ReadOnly Property Body() As String
            Get
                Return GetText("Body")
            End Get
        End Property

        Public ReadOnly Property SenderEmailAddress() As String
            Get
                Return GetText("SenderEmailAddress")
            End Get
        End Property

        Public ReadOnly Property ReceivedTime() As Date
            Get
                Return GetDate("ReceivedTime")
            End Get
        End Property
    End Class

    Public Class UserProperties
        Private ReadOnly item As XElement

        Friend Sub New(ByVal item As XElement)
            Me.item = item
        End Sub

        Public Function Find(ByVal Name As String) As UserProperty
            Dim node As XElement = item.Elements("user").FirstOrDefault(Function(u) CStr(u.Attribute("name")) = Name)
            If node Is Nothing Then Return Nothing
            Return New UserProperty(node)
        End Function

        Public Function Add(ByVal Name As String, ByVal Type As OlUserPropertyType) As UserProperty
            Dim node As New XElement("user", New XAttribute("name", Name))
            item.Add(node)
            Return New UserProperty(node)
        End Function
    End Class

    Public Class UserProperty
        Private ReadOnly node As XElement

        Friend Sub New(ByVal node As XElement)
            Me.node = node
        End Sub

        Public Property Value() As Object
            Get
                Return node.Value
            End Get
            Set(ByVal value As Object)
                node.Value = CStr(value)
            End Set
        End Property
    End Class
End Namespace
