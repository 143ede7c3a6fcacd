' Stand-in for the control arrays of the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6):
' ButtonArray, ComboBoxArray and RadioButtonArray. A member control is registered with SetIndex, found
' by index through Item and by control through GetIndex, and its events are raised with the member
' control as sender, so one shared handler serves the whole array.

''' <summary>
''' The common part of the control arrays: the index table and the events every control has.
''' </summary>
Public MustInherit Class BaseControlArray(Of T As Control)
    Inherits Component
    Implements ISupportInitialize

    Private ReadOnly members As New Dictionary(Of Short, T)

    Public Event Click As EventHandler
    Public Event Enter As EventHandler
    Public Event Leave As EventHandler

    Public Sub New()
    End Sub

    Public Sub New(ByVal container As IContainer)
        container.Add(Me)
    End Sub

    Public Sub SetIndex(ByVal o As T, ByVal index As Short)
        members(index) = o
        AddHandler o.Click, AddressOf OnMemberClick
        AddHandler o.Enter, AddressOf OnMemberEnter
        AddHandler o.Leave, AddressOf OnMemberLeave
        HookMember(o)
    End Sub

    ''' <summary>The index a member control was registered under; -1 for a control not in the array.</summary>
    Public Function GetIndex(ByVal o As T) As Short
        For Each pair As KeyValuePair(Of Short, T) In members
            If pair.Value Is o Then Return pair.Key
        Next
        Return -1
    End Function

    Default Public ReadOnly Property Item(ByVal index As Short) As T
        Get
            Return members(index)
        End Get
    End Property

    Protected Overridable Sub HookMember(ByVal o As T)
    End Sub

    Private Sub OnMemberClick(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent Click(sender, e)
    End Sub

    Private Sub OnMemberEnter(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent Enter(sender, e)
    End Sub

    Private Sub OnMemberLeave(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent Leave(sender, e)
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
End Class

Public Class ButtonArray
    Inherits BaseControlArray(Of Button)

    Public Sub New()
    End Sub

    Public Sub New(ByVal container As IContainer)
        MyBase.New(container)
    End Sub
End Class

Public Class ComboBoxArray
    Inherits BaseControlArray(Of ComboBox)

    Public Sub New()
    End Sub

    Public Sub New(ByVal container As IContainer)
        MyBase.New(container)
    End Sub
End Class

Public Class RadioButtonArray
    Inherits BaseControlArray(Of RadioButton)

    Public Event CheckedChanged As EventHandler

    Public Sub New()
    End Sub

    Public Sub New(ByVal container As IContainer)
        MyBase.New(container)
    End Sub

    Protected Overrides Sub HookMember(ByVal o As RadioButton)
        AddHandler o.CheckedChanged, AddressOf OnMemberCheckedChanged
    End Sub

    Private Sub OnMemberCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent CheckedChanged(sender, e)
    End Sub
End Class
