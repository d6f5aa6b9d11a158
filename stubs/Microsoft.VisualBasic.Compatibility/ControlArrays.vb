' Stand-in for the control arrays of the VB6 compatibility library
' (Microsoft.VisualBasic.Compatibility.VB6), which is not to be had here. It holds only the
' members the forms call: each array keeps its controls by index and raises its event with
' the control that fired it as sender.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public MustInherit Class BaseControlArray(Of T As Control)
        Inherits Component
        Implements ISupportInitialize, IEnumerable

        Private ReadOnly mControls As New SortedList(Of Short, T)

        Protected Sub New(ByVal Container As IContainer)
            Container.Add(Me)
        End Sub

        Public Sub SetIndex(ByVal ctl As T, ByVal Index As Short)
            mControls(Index) = ctl
            HookUpEvents(ctl)
        End Sub

        Public Function GetIndex(ByVal ctl As T) As Short
            Return mControls.Keys(mControls.IndexOfValue(ctl))
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Short) As T
            Get
                Return mControls(Index)
            End Get
        End Property

        Public ReadOnly Property Count() As Short
            Get
                Return CShort(mControls.Count)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mControls.Values.GetEnumerator()
        End Function

        Protected Overridable Sub HookUpEvents(ByVal ctl As T)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' This stub's ButtonArray forwards only Click from its buttons, unlike the library's
    ''' ButtonArray, which also raises the buttons' other events such as DoubleClick and MouseDown.
    ''' </summary>
    Public Class ButtonArray
        Inherits BaseControlArray(Of Button)
        Public Event Click As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookUpEvents(ByVal ctl As Button)
            AddHandler ctl.Click, Sub(sender, e) RaiseEvent Click(sender, e)
        End Sub
    End Class

    Public Class RadioButtonArray
        Inherits BaseControlArray(Of RadioButton)
        Public Event CheckedChanged As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookUpEvents(ByVal ctl As RadioButton)
            AddHandler ctl.CheckedChanged, Sub(sender, e) RaiseEvent CheckedChanged(sender, e)
        End Sub
    End Class

    Public Class CheckBoxArray
        Inherits BaseControlArray(Of CheckBox)
        Public Event CheckStateChanged As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookUpEvents(ByVal ctl As CheckBox)
            AddHandler ctl.CheckStateChanged, Sub(sender, e) RaiseEvent CheckStateChanged(sender, e)
        End Sub
    End Class

    Public Class ComboBoxArray
        Inherits BaseControlArray(Of ComboBox)
        Public Event SelectedIndexChanged As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookUpEvents(ByVal ctl As ComboBox)
            AddHandler ctl.SelectedIndexChanged, Sub(sender, e) RaiseEvent SelectedIndexChanged(sender, e)
        End Sub
    End Class

    ''' <summary>
    ''' This stub's LabelArray raises no events at all, while the library's LabelArray forwards its
    ''' labels' events such as Click.
    ''' </summary>
    Public Class LabelArray
        Inherits BaseControlArray(Of Label)

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class GroupBoxArray
        Inherits BaseControlArray(Of GroupBox)

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

End Namespace
