' Stand-in for Office's command bars (Microsoft.Office.Core): a menu bar of popups and buttons that
' the stand-in host shows as a menu; Execute raises a button's Click as a click in Office does.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Linq

Namespace Microsoft.Office.Core

    Public Enum MsoControlType
        msoControlButton = 1
        msoControlPopup = 10
    End Enum

    Public Class CommandBars
        Private ReadOnly menuBar As New CommandBar

        Public ReadOnly Property ActiveMenuBar() As CommandBar
            Get
                Return menuBar
            End Get
        End Property
    End Class

    Public Class CommandBar
        Private ReadOnly items As New CommandBarControls

        Public ReadOnly Property Controls() As CommandBarControls
            Get
                Return items
            End Get
        End Property

        ''' <summary>The first control of that type and tag, searching popups too when Recursive.</summary>
        Public Function FindControl(Optional ByVal Type As Object = Nothing, Optional ByVal Id As Object = Nothing, Optional ByVal Tag As Object = Nothing, Optional ByVal Visible As Object = Nothing, Optional ByVal Recursive As Object = Nothing) As CommandBarControl
            ' Id is ignored here, so only Type, Tag, Visible and Recursive narrow the search,
            ' while Office's FindControl also matches on the control's Id.
            Return items.Find(Type, Tag, Visible IsNot Nothing AndAlso CBool(Visible), Recursive IsNot Nothing AndAlso CBool(Recursive))
        End Function
    End Class

    Public Class CommandBarControls
        Implements IEnumerable
        Private ReadOnly list As New List(Of CommandBarControl)

        Public ReadOnly Property Count() As Integer
            Get
                Return list.Count
            End Get
        End Property

        ''' <summary>
        ''' Before is ignored and the new control always goes at the end, unlike Office, which
        ''' inserts it at that position; any type but msoControlPopup gives a button here.
        ''' </summary>
        Public Function Add(Optional ByVal Type As Object = Nothing, Optional ByVal Id As Object = Nothing, Optional ByVal Parameter As Object = Nothing, Optional ByVal Before As Object = Nothing, Optional ByVal Temporary As Object = Nothing) As CommandBarControl
            Dim control As CommandBarControl
            If Type IsNot Nothing AndAlso CType(Type, MsoControlType) = MsoControlType.msoControlPopup Then
                control = New CommandBarPopup(Me)
            Else
                control = New CommandBarButton(Me)
            End If
            list.Add(control)
            Return control
        End Function

        Friend Sub Remove(ByVal control As CommandBarControl)
            list.Remove(control)
        End Sub

        Friend Function Find(ByVal type As Object, ByVal tag As Object, ByVal visibleOnly As Boolean, ByVal recursive As Boolean) As CommandBarControl
            For Each control As CommandBarControl In list
                If visibleOnly AndAlso Not control.Visible Then Continue For
                Dim popup As CommandBarPopup = TryCast(control, CommandBarPopup)
                Dim typeFits As Boolean = type Is Nothing OrElse CType(type, MsoControlType) = If(popup Is Nothing, MsoControlType.msoControlButton, MsoControlType.msoControlPopup)
                If typeFits AndAlso (tag Is Nothing OrElse CStr(tag) = control.Tag) Then Return control
                If recursive AndAlso popup IsNot Nothing Then
                    Dim inner As CommandBarControl = popup.Controls.Find(type, tag, visibleOnly, True)
                    If inner IsNot Nothing Then Return inner
                End If
            Next
            Return Nothing
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list.ToList().GetEnumerator()
        End Function
    End Class

    Public MustInherit Class CommandBarControl
        Private ReadOnly owner As CommandBarControls
        Public Property Caption() As String = ""
        Public Property Tag() As String = ""
        Public Property Visible() As Boolean = True

        Friend Sub New(ByVal owner As CommandBarControls)
            Me.owner = owner
        End Sub

        Public Sub Delete(Optional ByVal Temporary As Object = Nothing)
            owner.Remove(Me)
        End Sub
    End Class

    Public Class CommandBarPopup
        Inherits CommandBarControl
        Private ReadOnly items As New CommandBarControls

        Friend Sub New(ByVal owner As CommandBarControls)
            MyBase.New(owner)
        End Sub

        Public ReadOnly Property Controls() As CommandBarControls
            Get
                Return items
            End Get
        End Property
    End Class

    Public Class CommandBarButton
        Inherits CommandBarControl

        Public Event Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)

        Friend Sub New(ByVal owner As CommandBarControls)
            MyBase.New(owner)
        End Sub

        Public Sub Execute()
            ' A handler that sets CancelDefault changes nothing here, while in Office it stops a
            ' built-in control's own action.
            RaiseEvent Click(Me, False)
        End Sub
    End Class
End Namespace
