' SHELL - to be replaced: stand-in for Resco.Controls, the record form control.
Namespace Resco.Controls

    Public Enum RescoDateTimePickerStyle
        [Date]
        Time
    End Enum

    Public Class ItemEventArgs
        Inherits EventArgs
        Public Property item() As Item
        Public ReadOnly Property Name() As String
            Get
                Return item.Name
            End Get
        End Property
    End Class

    Public Class ValidatingEventArgs
        Inherits EventArgs
        Public Property item() As Item
        Public Property NewValue() As Object
        Public Property NewText() As String
        Public Property Cancel() As Boolean
    End Class

    Public Class PageChangeEventArgs
        Inherits EventArgs
        Public Property OldPageIndex() As Integer
    End Class

    Public Class Item
        Public Property Name() As String
        Public Property Label() As String
        Public Overridable Property Text() As String
        Public Overridable Property Value() As Object
        Public Property Height() As Integer
        Public Property Enabled() As Boolean
        Public Property LabelForeColor() As Color
        Public Property LabelBackColor() As Color
        Public Property TextForeColor() As Color
        Public Property TextBackColor() As Color
        Public Property TextFont() As Font
        Public Property ErrorMessage() As String
    End Class

    Public Class ItemTextBox
        Inherits Item
        Public Property MultiLine() As Boolean
        Public Property WordWrap() As Boolean
    End Class

    Public Class ItemComboBox
        Inherits Item
        Public Sub Add(ByVal value As Object)
        End Sub
        Public Sub Clear()
        End Sub
        Public Property SelectedIndex() As Integer
    End Class

    Public Class ItemCheckBox
        Inherits Item
        Public Property Checked() As Boolean
        Public Property ThreeState() As Boolean
    End Class

    Public Class ItemDateTime
        Inherits Item
        Public Property DateTimeStyle() As RescoDateTimePickerStyle
    End Class

    Public Class ItemNumeric
        Inherits Item
    End Class

    Public Class ItemCollection
        Public Sub Add(ByVal value As Item)
        End Sub
        Public Sub Clear()
        End Sub
        Public ReadOnly Property Count() As Integer
            Get
                Return 0
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal index As Integer) As Item
            Get
                Return Nothing
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal name As String) As Item
            Get
                Return Nothing
            End Get
        End Property
    End Class

    Public Class DetailView
        Inherits Control
        Public ReadOnly Property Items() As ItemCollection
            Get
                Return Nothing
            End Get
        End Property
        Public Property LabelWidth() As Integer
        Public Property SeparatorWidth() As Integer
        Public Property DataSource() As Object
        Public Property AutoRefresh() As Boolean
        Public Property SelectedItem() As Item
        Public Property CurrentPageIndex() As Integer
        Public Sub ClearErrorMessages()
        End Sub
        Public Event ItemChanged(ByVal sender As Object, ByVal e As ItemEventArgs)
        Public Event ItemGotFocus(ByVal sender As Object, ByVal e As ItemEventArgs)
        Public Event ItemLostFocus(ByVal sender As Object, ByVal e As ItemEventArgs)
        Public Event ItemClick(ByVal sender As Object, ByVal e As ItemEventArgs)
        Public Event ItemValidating(ByVal sender As Object, ByVal e As ValidatingEventArgs)
        Public Event PageChanging(ByVal sender As Object, ByVal e As PageChangeEventArgs)
    End Class

End Namespace
