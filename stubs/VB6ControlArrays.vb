' Stand-in for Microsoft.VisualBasic.Compatibility.VB6 (the VB6 compatibility library, which is
' not to be had on this machine): the control arrays and Format, as RENLAVIO's forms use them.
Imports System.ComponentModel

Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' Holds controls by index and re-raises their events with the member control as sender.
    ''' </summary>
    Public MustInherit Class BaseControlArray(Of T As Control)
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly members As New SortedDictionary(Of Short, T)

        Public Event Click As EventHandler
        Public Event MouseDown As MouseEventHandler
        Public Event MouseUp As MouseEventHandler

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' SetIndex here only stores the member and forwards its Click, MouseDown and MouseUp (and
        ''' CheckedChanged in the two subclasses below); the library's control arrays also forward
        ''' many other control events, which no handler of this stub array ever receives.
        ''' </summary>
        Public Sub SetIndex(ByVal member As T, ByVal index As Short)
            members(index) = member
            AddHandler member.Click, Sub(s, e) RaiseEvent Click(s, e)
            AddHandler member.MouseDown, Sub(s, e) RaiseEvent MouseDown(s, e)
            AddHandler member.MouseUp, Sub(s, e) RaiseEvent MouseUp(s, e)
            HookMember(member)
        End Sub

        Protected Overridable Sub HookMember(ByVal member As T)
        End Sub

        Public Function GetIndex(ByVal member As T) As Short
            For Each pair In members
                If pair.Value Is member Then Return pair.Key
            Next
            Return -1
        End Function

        Default Public ReadOnly Property Item(ByVal index As Short) As T
            Get
                Return members(index)
            End Get
        End Property

        Public Function UBound() As Short
            Return members.Keys.Max()
        End Function
    End Class

    Public Class ButtonArray
        Inherits BaseControlArray(Of Button)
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
        Protected Overrides Sub HookMember(ByVal member As RadioButton)
            AddHandler member.CheckedChanged, Sub(s, e) RaiseEvent CheckedChanged(s, e)
        End Sub
    End Class

    Public Class CheckBoxArray
        Inherits BaseControlArray(Of CheckBox)
        Public Event CheckedChanged As EventHandler
        Public Sub New()
        End Sub
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
        Protected Overrides Sub HookMember(ByVal member As CheckBox)
            AddHandler member.CheckedChanged, Sub(s, e) RaiseEvent CheckedChanged(s, e)
        End Sub
    End Class

    <HideModuleName()> _
    Public Module Support
        Public Function Format(ByVal expression As Object, Optional ByVal style As String = "") As String
            Return Strings.Format(expression, style)
        End Function
    End Module
End Namespace
