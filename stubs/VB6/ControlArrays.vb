' Stand-in for the control arrays of the VB6 compatibility library
' (Microsoft.VisualBasic.Compatibility.VB6): controls kept by index, events of every member
' forwarded to the array with the member as sender.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public MustInherit Class BaseControlArray(Of T As Control)
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly m_Controls As New Dictionary(Of Short, T)

        Public Event Click As EventHandler

        Protected Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub SetIndex(ByVal ctrl As T, ByVal index As Short)
            m_Controls(index) = ctrl
            ' Only Click is forwarded for every member, plus whatever event a subclass hooks in
            ' HookEvents; the library's typed control arrays forward many more of each control's
            ' events, such as DoubleClick and the mouse and key events.
            AddHandler ctrl.Click, Sub(sender, e) RaiseEvent Click(sender, e)
            HookEvents(ctrl)
        End Sub

        Protected Overridable Sub HookEvents(ByVal ctrl As T)
        End Sub

        Public Function GetIndex(ByVal ctrl As T) As Short
            For Each entry In m_Controls
                If entry.Value Is ctrl Then Return entry.Key
            Next
            Throw New ArgumentException("The control is not a member of this array.")
        End Function

        Default Public ReadOnly Property Item(ByVal index As Short) As T
            Get
                Return m_Controls(index)
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LabelArray
        Inherits BaseControlArray(Of Label)
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class TextBoxArray
        Inherits BaseControlArray(Of TextBox)
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class GroupBoxArray
        Inherits BaseControlArray(Of GroupBox)
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class PictureBoxArray
        Inherits BaseControlArray(Of PictureBox)
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class RadioButtonArray
        Inherits BaseControlArray(Of RadioButton)
        Public Event CheckedChanged As EventHandler
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
        Protected Overrides Sub HookEvents(ByVal ctrl As RadioButton)
            AddHandler ctrl.CheckedChanged, Sub(sender, e) RaiseEvent CheckedChanged(sender, e)
        End Sub
    End Class

    Public Class CheckBoxArray
        Inherits BaseControlArray(Of CheckBox)
        Public Event CheckStateChanged As EventHandler
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
        Protected Overrides Sub HookEvents(ByVal ctrl As CheckBox)
            AddHandler ctrl.CheckStateChanged, Sub(sender, e) RaiseEvent CheckStateChanged(sender, e)
        End Sub
    End Class

End Namespace
