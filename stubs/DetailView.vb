' Stand-in for the device's record-form control (Resco.Controls.DetailView), built on the
' desktop Windows Forms controls. Each item is a caption Label (LabelWidth wide, then
' SeparatorWidth of gap) and an editor control for its kind; both are direct children of the
' DetailView, with the Item in their Tag and the item's Name as the editor's Name. Items stack
' in one column, and a VScrollBar appears when the column is taller than the control.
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
                If item Is Nothing Then Return Nothing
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

    ''' <summary>
    ''' A plain item: its Text shows in a bordered label painted with TextBackColor, which is how
    ''' the program makes its colour swatches. The typed items below swap in their own editor.
    ''' </summary>
    Public Class Item
        Friend Owner As DetailView
        Friend ReadOnly Editor As Control
        Friend ReadOnly Caption As New Label()
        Friend ReadOnly ErrorLine As New Label()
        Private _name As String
        Private _height As Integer = 20
        Private _enabled As Boolean = True
        Private _labelFore As Color = Color.Empty   ' Empty: the DetailView's colours show
        Private _labelBack As Color = Color.Empty
        Private _textFore As Color = SystemColors.WindowText
        Private _textBack As Color = SystemColors.Window
        Private _font As Font = Control.DefaultFont
        Private lastState As String     ' value last reported through ItemChanged
        Private enterText As String     ' Text when the editor got the focus
        Friend Quiet As Boolean         ' set while a value is being put in several steps

        Public Sub New()
            Me.New(New Label() With {.BorderStyle = BorderStyle.FixedSingle, .TextAlign = ContentAlignment.MiddleLeft})
        End Sub

        Friend Sub New(ByVal editor As Control)
            Me.Editor = editor
            editor.Tag = Me
            Caption.Tag = Me
            Caption.Padding = New Padding(0, 3, 0, 0)
            ErrorLine.ForeColor = Color.Red
            ErrorLine.Visible = False
            editor.Font = _font
            ApplyColors()
            AddHandler editor.TextChanged, AddressOf Changed
            AddHandler editor.Click, AddressOf Clicked
            AddHandler Caption.Click, AddressOf Clicked
            AddHandler editor.Enter, AddressOf Entered
            AddHandler editor.Leave, AddressOf Leaving
            lastState = State()
        End Sub

        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
                Editor.Name = value
            End Set
        End Property

        Public Property Label() As String
            Get
                Return Caption.Text
            End Get
            Set(ByVal value As String)
                Caption.Text = value
            End Set
        End Property

        Public Overridable Property Text() As String
            Get
                Return Editor.Text
            End Get
            Set(ByVal value As String)
                Editor.Text = value
            End Set
        End Property

        Public Overridable Property Value() As Object
            Get
                Return Text
            End Get
            Set(ByVal value As Object)
                Text = Convert.ToString(value)
            End Set
        End Property

        Public Property Height() As Integer
            Get
                Return _height
            End Get
            Set(ByVal value As Integer)
                _height = value
                Relayout()
            End Set
        End Property

        Public Property Enabled() As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                _enabled = value
                Editor.Enabled = value
            End Set
        End Property

        Public Property LabelForeColor() As Color
            Get
                Return _labelFore
            End Get
            Set(ByVal value As Color)
                _labelFore = value
                ApplyColors()
            End Set
        End Property

        Public Property LabelBackColor() As Color
            Get
                Return _labelBack
            End Get
            Set(ByVal value As Color)
                _labelBack = value
                ApplyColors()
            End Set
        End Property

        Public Property TextForeColor() As Color
            Get
                Return _textFore
            End Get
            Set(ByVal value As Color)
                _textFore = value
                ApplyColors()
            End Set
        End Property

        Public Property TextBackColor() As Color
            Get
                Return _textBack
            End Get
            Set(ByVal value As Color)
                _textBack = value
                ApplyColors()
            End Set
        End Property

        Public Property TextFont() As Font
            Get
                Return _font
            End Get
            Set(ByVal value As Font)
                If value Is Nothing Then Return
                _font = value
                Editor.Font = value
                Relayout()
            End Set
        End Property

        Public Property ErrorMessage() As String
            Get
                Return ErrorLine.Text
            End Get
            Set(ByVal value As String)
                ErrorLine.Text = value
                Relayout()
            End Set
        End Property

        ''' <summary>The item's value as a string; ItemChanged is raised only when it differs.</summary>
        Friend Overridable Function State() As String
            Return Convert.ToString(Value)
        End Function

        ''' <summary>Handler for the editor's change events, whether the user or code made them.</summary>
        Friend Sub Changed()
            If Quiet Then Return
            Dim s As String = State()
            If s = lastState Then Return
            lastState = s
            If Owner IsNot Nothing Then Owner.RaiseItemChanged(Me)
        End Sub

        Friend Sub Clicked()
            If Owner IsNot Nothing Then Owner.RaiseItemClick(Me)
        End Sub

        Friend Sub Entered()
            If Owner Is Nothing OrElse Owner.FocusedItem Is Me Then Return
            enterText = Text
            Owner.FocusedItem = Me
            Owner.ScrollIntoView(Me)
            Owner.RaiseItemGotFocus(Me)
        End Sub

        ''' <summary>
        ''' On leaving, a typed change goes through ItemValidating first: Cancel puts the old text
        ''' back, and a NewValue changed by the handler becomes the item's value.
        ''' </summary>
        Friend Sub Leaving()
            If Owner Is Nothing OrElse Owner.FocusedItem IsNot Me Then Return
            If enterText IsNot Nothing AndAlso Text <> enterText Then
                Dim e As New ValidatingEventArgs With {.item = Me, .NewText = Text, .NewValue = Value}
                Dim typed As Object = e.NewValue
                Owner.RaiseItemValidating(e)
                If e.Cancel Then
                    Text = enterText
                ElseIf Not Object.Equals(e.NewValue, typed) Then
                    Value = e.NewValue
                End If
            End If
            enterText = Nothing
            Owner.FocusedItem = Nothing
            Owner.RaiseItemLostFocus(Me)
        End Sub

        Private Sub ApplyColors()
            Caption.ForeColor = _labelFore
            Caption.BackColor = _labelBack
            Editor.ForeColor = _textFore
            Try
                Editor.BackColor = _textBack
            Catch ex As ArgumentException   ' editors that cannot be see-through get it opaque
                Editor.BackColor = Color.FromArgb(255, _textBack)
            End Try
        End Sub

        Friend Sub Relayout()
            If Owner IsNot Nothing Then Owner.LayoutItems()
        End Sub

        ''' <summary>Places the item's controls at y and returns the height it takes.</summary>
        Friend Function Place(ByVal y As Integer, ByVal labelWidth As Integer, ByVal separator As Integer, ByVal width As Integer) As Integer
            Dim x As Integer = labelWidth + separator
            Dim editorWidth As Integer = Math.Max(width - x, 10)
            Editor.SetBounds(x, y, editorWidth, _height)
            Dim h As Integer = Math.Max(Math.Max(_height, Editor.Height), Caption.PreferredHeight) ' Mono draws no caption it can't fit
            Caption.SetBounds(0, y, labelWidth, h)
            Dim showError As Boolean = Not String.IsNullOrEmpty(ErrorLine.Text)
            ErrorLine.Visible = showError
            If showError Then
                ErrorLine.SetBounds(x, y + h, editorWidth, ErrorLine.PreferredHeight)
                h += ErrorLine.Height
            End If
            Return h + 1
        End Function
    End Class

    Public Class ItemTextBox
        Inherits Item

        Public Sub New()
            MyBase.New(New TextBox())
        End Sub

        Private ReadOnly Property Box() As TextBox
            Get
                Return DirectCast(Editor, TextBox)
            End Get
        End Property

        Public Property MultiLine() As Boolean
            Get
                Return Box.Multiline
            End Get
            Set(ByVal value As Boolean)
                Box.Multiline = value
                Box.ScrollBars = If(value, ScrollBars.Vertical, ScrollBars.None)
                Relayout()
            End Set
        End Property

        Public Property WordWrap() As Boolean
            Get
                Return Box.WordWrap
            End Get
            Set(ByVal value As Boolean)
                Box.WordWrap = value
            End Set
        End Property
    End Class

    Public Class ItemComboBox
        Inherits Item

        Public Sub New()
            MyBase.New(New ComboBox())
            AddHandler Box.SelectedIndexChanged, AddressOf Changed
        End Sub

        Private ReadOnly Property Box() As ComboBox
            Get
                Return DirectCast(Editor, ComboBox)
            End Get
        End Property

        Public Sub Add(ByVal value As Object)
            Box.Items.Add(value)
        End Sub

        Public Sub Clear()
            Box.Items.Clear()
            Changed()
        End Sub

        Public Property SelectedIndex() As Integer
            Get
                Return Box.SelectedIndex
            End Get
            Set(ByVal value As Integer)
                Box.SelectedIndex = value
            End Set
        End Property

        Friend Overrides Function State() As String
            Return Box.SelectedIndex & ":" & Box.Text
        End Function
    End Class

    Public Class ItemCheckBox
        Inherits Item

        Public Sub New()
            MyBase.New(New CheckBox())
            AddHandler Box.CheckedChanged, AddressOf Changed
        End Sub

        Private ReadOnly Property Box() As CheckBox
            Get
                Return DirectCast(Editor, CheckBox)
            End Get
        End Property

        Public Property Checked() As Boolean
            Get
                Return Box.Checked
            End Get
            Set(ByVal value As Boolean)
                Box.Checked = value
            End Set
        End Property

        Public Property ThreeState() As Boolean
            Get
                Return Box.ThreeState
            End Get
            Set(ByVal value As Boolean)
                Box.ThreeState = value
            End Set
        End Property

        ''' <summary>A Boolean. Set from text, "", "False" and "0" uncheck and other text checks.</summary>
        Public Overrides Property Value() As Object
            Get
                Return Box.Checked
            End Get
            Set(ByVal value As Object)
                Dim s As String = Convert.ToString(value).Trim()
                Dim b As Boolean, d As Double
                If Boolean.TryParse(s, b) Then
                    Box.Checked = b
                ElseIf Double.TryParse(s, d) Then
                    Box.Checked = (d <> 0)
                Else
                    Box.Checked = (s <> "")
                End If
            End Set
        End Property
    End Class

    Public Class ItemDateTime
        Inherits Item
        Private _style As RescoDateTimePickerStyle

        Public Sub New()
            MyBase.New(New DateTimePicker() With {.Format = DateTimePickerFormat.Short})
            AddHandler Picker.ValueChanged, AddressOf Changed
            ' Mono's picker raises no Click and takes no focus for a mouse click.
            AddHandler Picker.MouseDown, Sub() Picker.Focus()
            AddHandler Picker.MouseUp, AddressOf Clicked
        End Sub

        Private ReadOnly Property Picker() As DateTimePicker
            Get
                Return DirectCast(Editor, DateTimePicker)
            End Get
        End Property

        Public Property DateTimeStyle() As RescoDateTimePickerStyle
            Get
                Return _style
            End Get
            Set(ByVal value As RescoDateTimePickerStyle)
                _style = value
                Picker.Format = If(value = RescoDateTimePickerStyle.Time, DateTimePickerFormat.Time, DateTimePickerFormat.Short)
                Picker.ShowUpDown = (value = RescoDateTimePickerStyle.Time)
            End Set
        End Property

        ''' <summary>The date (or time) as text; text that is not a date is ignored.</summary>
        Public Overrides Property Text() As String
            Get
                If _style = RescoDateTimePickerStyle.Time Then Return Picker.Value.ToLongTimeString()
                Return Picker.Value.ToShortDateString()
            End Get
            Set(ByVal value As String)
                Dim d As Date
                If Date.TryParse(value, d) Then Me.Value = d
            End Set
        End Property

        Public Overrides Property Value() As Object
            Get
                Return Picker.Value
            End Get
            Set(ByVal value As Object)
                If TypeOf value Is Date Then
                    Dim d As Date = CDate(value)
                    If d < Picker.MinDate Then d = Picker.MinDate
                    If d > Picker.MaxDate Then d = Picker.MaxDate
                    Picker.Value = d
                Else
                    Text = Convert.ToString(value)
                End If
            End Set
        End Property
    End Class

    Public Class ItemNumeric
        Inherits Item

        Public Sub New()
            MyBase.New(New NumericUpDown() With {.Minimum = Decimal.MinValue, .Maximum = Decimal.MaxValue})
            AddHandler Box.ValueChanged, AddressOf Changed
            ' A click lands on the box's inner text field, whose focus Mono does not pass up.
            For Each part As Control In Box.Controls
                AddHandler part.Click, AddressOf Clicked
                AddHandler part.GotFocus, AddressOf Entered
                AddHandler part.LostFocus, AddressOf Leaving
            Next
        End Sub

        Private ReadOnly Property Box() As NumericUpDown
            Get
                Return DirectCast(Editor, NumericUpDown)
            End Get
        End Property

        ''' <summary>The number as text; "" means 0 and other text that is not a number is ignored.</summary>
        Public Overrides Property Text() As String
            Get
                Return Box.Text
            End Get
            Set(ByVal value As String)
                Dim d As Decimal
                If String.IsNullOrEmpty(value) Then
                    d = 0
                ElseIf Not Decimal.TryParse(value, d) Then
                    Return
                End If
                ' Show as many decimals as the number has (the scale sits in bits 16-23). The
                ' box shows passing values meanwhile, so ItemChanged waits for the end.
                Quiet = True
                Box.Value = d
                Box.DecimalPlaces = (Decimal.GetBits(d)(3) >> 16) And &HFF
                Box.Text = d.ToString("F" & Box.DecimalPlaces)
                Quiet = False
                Changed()
            End Set
        End Property

        ''' <summary>A Decimal: the number being typed if it reads as one, else the last one taken.</summary>
        Public Overrides Property Value() As Object
            Get
                Dim d As Decimal
                If Decimal.TryParse(Box.Text, d) Then Return d
                Return Box.Value
            End Get
            Set(ByVal value As Object)
                Text = Convert.ToString(value)
            End Set
        End Property

        Friend Overrides Function State() As String
            Return CDbl(Value).ToString()   ' so that 33 and 33.0 count as the same number
        End Function
    End Class

    Public Class ItemCollection
        Private ReadOnly owner As DetailView
        Private ReadOnly list As New List(Of Item)

        Friend Sub New(ByVal owner As DetailView)
            Me.owner = owner
        End Sub

        Public Sub Add(ByVal value As Item)
            list.Add(value)
            value.Owner = owner
            owner.Controls.AddRange(New Control() {value.Caption, value.Editor, value.ErrorLine})
            owner.LayoutItems()
        End Sub

        ''' <summary>Removes every item and its controls; the items may be added again later.</summary>
        Public Sub Clear()
            For Each it As Item In list
                owner.Controls.Remove(it.Editor)
                owner.Controls.Remove(it.Caption)
                owner.Controls.Remove(it.ErrorLine)
                it.Owner = Nothing
            Next
            list.Clear()
            owner.FocusedItem = Nothing
            owner.LayoutItems()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Item
            Get
                Return list(index)
            End Get
        End Property

        ''' <summary>The first item with this Name (case ignored), or Nothing.</summary>
        Default Public ReadOnly Property Item(ByVal name As String) As Item
            Get
                Return list.Find(Function(it) String.Equals(it.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Friend ReadOnly Property All() As List(Of Item)
            Get
                Return list
            End Get
        End Property
    End Class

    Public Class DetailView
        Inherits Control
        Private ReadOnly _items As ItemCollection
        Private ReadOnly bar As New VScrollBar()
        Private _labelWidth As Integer = 80
        Private _separatorWidth As Integer = 4
        Private _page As Integer
        Private laying As Boolean
        Friend FocusedItem As Item     ' the item whose editor has the focus

        Public Sub New()
            _items = New ItemCollection(Me)
            TabStop = False
            bar.Dock = DockStyle.Right
            bar.Visible = False
            AddHandler bar.ValueChanged, AddressOf LayoutItems
            Controls.Add(bar)
        End Sub

        Public ReadOnly Property Items() As ItemCollection
            Get
                Return _items
            End Get
        End Property

        Public Property LabelWidth() As Integer
            Get
                Return _labelWidth
            End Get
            Set(ByVal value As Integer)
                _labelWidth = value
                LayoutItems()
            End Set
        End Property

        Public Property SeparatorWidth() As Integer
            Get
                Return _separatorWidth
            End Get
            Set(ByVal value As Integer)
                _separatorWidth = value
                LayoutItems()
            End Set
        End Property

        ''' <summary>Kept as given; the program moves values to and from the items itself.</summary>
        Public Property DataSource() As Object
        Public Property AutoRefresh() As Boolean

        ''' <summary>Setting an item focuses its editor; Nothing takes the focus away from the items.</summary>
        Public Property SelectedItem() As Item
            Get
                Return FocusedItem
            End Get
            Set(ByVal value As Item)
                If value Is Nothing Then
                    If FocusedItem IsNot Nothing Then Focus()
                ElseIf value.Owner Is Me Then
                    ScrollIntoView(value)
                    value.Editor.Focus()
                End If
            End Set
        End Property

        Public Property CurrentPageIndex() As Integer
            Get
                Return _page
            End Get
            Set(ByVal value As Integer)
                If value = _page Then Return
                Dim e As New PageChangeEventArgs With {.OldPageIndex = _page}
                _page = value
                RaiseEvent PageChanging(Me, e)
            End Set
        End Property

        Public Sub ClearErrorMessages()
            For Each it As Item In _items.All
                it.ErrorMessage = ""
            Next
        End Sub

        Public Event ItemChanged(ByVal sender As Object, ByVal e As ItemEventArgs)
        Public Event ItemGotFocus(ByVal sender As Object, ByVal e As ItemEventArgs)
        Public Event ItemLostFocus(ByVal sender As Object, ByVal e As ItemEventArgs)
        Public Event ItemClick(ByVal sender As Object, ByVal e As ItemEventArgs)
        Public Event ItemValidating(ByVal sender As Object, ByVal e As ValidatingEventArgs)
        Public Event PageChanging(ByVal sender As Object, ByVal e As PageChangeEventArgs)

        Friend Sub RaiseItemChanged(ByVal it As Item)
            RaiseEvent ItemChanged(Me, New ItemEventArgs With {.item = it})
        End Sub

        Friend Sub RaiseItemGotFocus(ByVal it As Item)
            RaiseEvent ItemGotFocus(Me, New ItemEventArgs With {.item = it})
        End Sub

        Friend Sub RaiseItemLostFocus(ByVal it As Item)
            RaiseEvent ItemLostFocus(Me, New ItemEventArgs With {.item = it})
        End Sub

        Friend Sub RaiseItemClick(ByVal it As Item)
            RaiseEvent ItemClick(Me, New ItemEventArgs With {.item = it})
        End Sub

        Friend Sub RaiseItemValidating(ByVal e As ValidatingEventArgs)
            RaiseEvent ItemValidating(Me, e)
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            LayoutItems()
        End Sub

        ''' <summary>Stacks the items top-down, scrolled by the bar when they do not all fit.</summary>
        Friend Sub LayoutItems()
            If laying Then Return
            laying = True
            Dim total As Integer = PlaceAll(0, ClientSize.Width)
            Dim scrolls As Boolean = total > ClientSize.Height
            bar.Visible = scrolls
            If scrolls Then
                bar.LargeChange = Math.Max(1, ClientSize.Height)
                bar.Maximum = total - 1
                bar.Value = Math.Max(0, Math.Min(bar.Value, total - bar.LargeChange))
                PlaceAll(-bar.Value, ClientSize.Width - bar.Width)
            Else
                bar.Value = 0
            End If
            laying = False
        End Sub

        Private Function PlaceAll(ByVal y As Integer, ByVal width As Integer) As Integer
            Dim top As Integer = y
            For Each it As Item In _items.All
                y += it.Place(y, _labelWidth, _separatorWidth, width)
            Next
            Return y - top
        End Function

        Friend Sub ScrollIntoView(ByVal it As Item)
            Dim v As Integer = bar.Value
            Dim top As Integer = it.Caption.Top
            Dim bottom As Integer = If(it.ErrorMessage <> "", it.ErrorLine.Bottom, it.Caption.Bottom)
            If top < 0 Then
                v += top
            ElseIf bottom > ClientSize.Height Then
                v += Math.Min(top, bottom - ClientSize.Height)
            End If
            bar.Value = Math.Max(0, Math.Min(v, bar.Maximum - bar.LargeChange + 1))
        End Sub
    End Class

End Namespace
