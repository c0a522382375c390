' Stand-in for the Infragistics WinForms suite (Infragistics.Win.UltraWinEditors): editors on
' the WinForms controls, written from the project's callers. Each editor derives from the nearest
' WinForms control, so it shows, takes input and raises its events for real. Appearances, themes
' and styling are kept as plain values; draw filters are kept and never called.
Imports System.ComponentModel
Imports System.Linq
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinEditors

    ''' <summary>A button at the edge of a text editor, shown as a real WinForms button.</summary>
    Public Class EditorButton
        Friend ReadOnly Control As New EditorButtonControl With {.Dock = DockStyle.Right, .TabStop = False, .Cursor = Cursors.Default, .BackColor = SystemColors.Control, .Padding = Padding.Empty}
        Private _visible As Boolean = True

        Public Sub New()
            Me.New("")
        End Sub
        Public Sub New(key As String)
            Me.Key = key
        End Sub

        Public Property Key As String
        Public Property Tag As Object
        Public Property ButtonStyle As UIElementButtonStyle
        Public Property Appearance As New Appearance

        Public Property Text As String
            Get
                Return Control.Text
            End Get
            Set(value As String)
                Control.Text = value
                Sync()
            End Set
        End Property
        ''' <summary>The width; left at 0 the button fits its text.</summary>
        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                Sync()
            End Set
        End Property
        Private _width As Integer
        Public Property Enabled As Boolean
            Get
                Return Control.Enabled
            End Get
            Set(value As Boolean)
                Control.Enabled = value
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Sync()
            End Set
        End Property

        ''' <summary>Shows the appearance's image (the one appearance value a button shows), the width and the visibility.</summary>
        Friend Sub Sync()
            Control.Image = TryCast(Appearance.Image, Image)
            Control.Width = If(_width > 0, _width, Math.Max(22, TextRenderer.MeasureText(Control.Text, Control.Font).Width + 10))
            Control.Visible = _visible
        End Sub
    End Class

    ''' <summary>The WinForms button of an EditorButton; it draws its text itself, so that it shows in a one-line editor's low client area.</summary>
    Friend Class EditorButtonControl
        Inherits Button
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Text.Length > 0 Then TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
        End Sub
    End Class

    Public Class EditorButtonEventArgs
        Inherits EventArgs
        Public Sub New(button As EditorButton, context As Object)
            Me.Button = button
            Me.Context = context
        End Sub
        Public ReadOnly Property Button As EditorButton
        Public ReadOnly Property Context As Object
    End Class

    Public Delegate Sub EditorButtonEventHandler(sender As Object, e As EditorButtonEventArgs)

    ''' <summary>The buttons of an editor; each added one is placed in the editor and reports its clicks.</summary>
    Public Class EditorButtonsCollection
        Inherits System.Collections.ObjectModel.Collection(Of EditorButton)

        Private ReadOnly _owner As UltraTextEditor

        Friend Sub New(owner As UltraTextEditor)
            _owner = owner
        End Sub

        Default Public Overloads ReadOnly Property Item(key As String) As EditorButton
            Get
                For Each b In Me
                    If String.Equals(b.Key, key, StringComparison.OrdinalIgnoreCase) Then Return b
                Next
                Throw New ArgumentException("No editor button with the key " & key)
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As EditorButton)
            MyBase.InsertItem(index, item)
            AddHandler item.Control.Click, AddressOf ButtonClicked
            _owner.Controls.Add(item.Control)
            item.Sync()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            Dim item = Me(index)
            RemoveHandler item.Control.Click, AddressOf ButtonClicked
            _owner.Controls.Remove(item.Control)
            MyBase.RemoveItem(index)
        End Sub
        Protected Overrides Sub ClearItems()
            While Count > 0
                RemoveItem(Count - 1)
            End While
        End Sub

        Private Sub ButtonClicked(sender As Object, e As EventArgs)
            For Each b In Me
                If b.Control Is sender Then _owner.RaiseEditorButtonClick(New EditorButtonEventArgs(b, Nothing))
            Next
        End Sub
    End Class

    ''' <summary>A one-line (or multiline) text editor on a WinForms TextBox, with editor buttons and a null text.</summary>
    Public Class UltraTextEditor
        Inherits TextBox
        Implements ISupportInitialize

        Private ReadOnly _buttonsRight As EditorButtonsCollection
        Private ReadOnly _nullLabel As New Label With {.Dock = DockStyle.Fill, .ForeColor = SystemColors.GrayText, .Visible = False, .AutoSize = False, .Cursor = Cursors.IBeam}
        Private _nullText As String = ""

        Public Sub New()
            _buttonsRight = New EditorButtonsCollection(Me)
            AddHandler _nullLabel.MouseDown, Sub(s, e)
                                                 Focus()
                                                 OnMouseDown(e)
                                             End Sub
            Controls.Add(_nullLabel)
        End Sub

        Public Event EditorButtonClick As EditorButtonEventHandler
        Public Event ValueChanged As EventHandler

        Public ReadOnly Property ButtonsRight As EditorButtonsCollection
            Get
                Return _buttonsRight
            End Get
        End Property

        Friend Sub RaiseEditorButtonClick(e As EditorButtonEventArgs)
            RaiseEvent EditorButtonClick(Me, e)
        End Sub

        ''' <summary>The text shown greyed while the editor is empty and has no focus.</summary>
        Public Property NullText As String
            Get
                Return _nullText
            End Get
            Set(value As String)
                _nullText = If(value, "")
                _nullLabel.Text = _nullText
                ShowNullText()
            End Set
        End Property

        Public Property Value As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = If(value Is Nothing OrElse TypeOf value Is DBNull, "", value.ToString())
            End Set
        End Property

        Public Shadows Property BorderStyle As UIElementBorderStyle
            Get
                Return _borderStyle
            End Get
            Set(value As UIElementBorderStyle)
                _borderStyle = value
                MyBase.BorderStyle = If(value = UIElementBorderStyle.None, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property
        Private _borderStyle As UIElementBorderStyle

        Public Property Appearance As New Appearance
        Public Property NullTextAppearance As New Appearance
        Public Property DisplayStyle As EmbeddableElementDisplayStyle
        Public Property TextRenderingMode As TextRenderingMode
        Public Property UseAppStyling As Boolean = True
        Public Property UseOsThemes As DefaultableBoolean
        Public Property DrawFilter As IUIElementDrawFilter

        Private Sub ShowNullText()
            _nullLabel.BackColor = BackColor
            _nullLabel.TextAlign = If(Multiline, ContentAlignment.TopLeft, ContentAlignment.MiddleLeft)
            _nullLabel.Visible = _nullText.Length > 0 AndAlso TextLength = 0 AndAlso Not Focused
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            ShowNullText()
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            ShowNullText()
        End Sub
        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            ShowNullText()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A check box; with the Button style it shows as a toggle button.</summary>
    Public Class UltraCheckEditor
        Inherits CheckBox
        Implements ISupportInitialize

        Private _style As EditCheckStyle

        Public Property Style As EditCheckStyle
            Get
                Return _style
            End Get
            Set(value As EditCheckStyle)
                _style = value
                MyBase.Appearance = If(value = EditCheckStyle.Button, System.Windows.Forms.Appearance.Button, System.Windows.Forms.Appearance.Normal)
            End Set
        End Property

        Public Shadows Property Appearance As New Infragistics.Win.Appearance
        Public Property CheckedAppearance As New Infragistics.Win.Appearance
        Public Property ButtonStyle As UIElementButtonStyle
        Public Property BackColorInternal As Color
        Public Property GlyphInfo As Object
        Public Property UseAppStyling As Boolean = True
        Public Property UseOsThemes As DefaultableBoolean
        Public Property DrawFilter As IUIElementDrawFilter

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A group of option buttons, one for each value list item; one item is checked at a time.</summary>
    Public Class UltraOptionSet
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly _items As New ValueListItemsCollection
        Private ReadOnly _buttons As New List(Of RadioButton)
        Private _checkedIndex As Integer = -1
        Private _origin As Point

        Public Sub New()
            _items.Changed = AddressOf BuildButtons
        End Sub

        Public Event ValueChanged As EventHandler

        Public ReadOnly Property Items As ValueListItemsCollection
            Get
                Return _items
            End Get
        End Property

        Public Property ItemOrigin As Point
            Get
                Return _origin
            End Get
            Set(value As Point)
                _origin = value
                BuildButtons()
            End Set
        End Property
        Public Property ItemSpacingHorizontal As Integer
        Public Property ItemSpacingVertical As Integer

        Public Shadows Property BorderStyle As UIElementBorderStyle
        Public Property Appearance As New Appearance
        Public Property BackColorInternal As Color
        Public Property GlyphInfo As Object
        Public Property UseAppStyling As Boolean = True
        Public Property UseOsThemes As DefaultableBoolean

        Public Property CheckedIndex As Integer
            Get
                Sync()
                Return _checkedIndex
            End Get
            Set(value As Integer)
                SetChecked(value)
            End Set
        End Property

        Public Property CheckedItem As ValueListItem
            Get
                Dim i = CheckedIndex
                Return If(i >= 0 AndAlso i < _items.Count, _items(i), Nothing)
            End Get
            Set(value As ValueListItem)
                SetChecked(_items.IndexOf(value))
            End Set
        End Property

        ''' <summary>The DataValue of the checked item; setting it checks the item holding an equal value.</summary>
        Public Property Value As Object
            Get
                Dim item = CheckedItem
                Return If(item Is Nothing, Nothing, item.DataValue)
            End Get
            Set(value As Object)
                For n = 0 To _items.Count - 1
                    If UltraComboEditor.SameValue(_items(n).DataValue, value) Then SetChecked(n) : Return
                Next
                SetChecked(-1)
            End Set
        End Property

        Private Sub SetChecked(index As Integer)
            If index < -1 OrElse index >= Math.Max(_items.Count, 1) Then index = -1
            Dim changed = index <> _checkedIndex
            _checkedIndex = index
            For n = 0 To _items.Count - 1
                _items(n).CheckState = If(n = index, CheckState.Checked, CheckState.Unchecked)
            Next
            For n = 0 To _buttons.Count - 1
                _buttons(n).Checked = (n = index)
            Next
            If changed Then RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Takes up an item whose CheckState was set from outside, and the items' current texts.</summary>
        Private Sub Sync()
            For n = 0 To _items.Count - 1
                If n <> _checkedIndex AndAlso _items(n).CheckState = CheckState.Checked Then SetChecked(n) : Exit For
            Next
            For n = 0 To Math.Min(_items.Count, _buttons.Count) - 1
                If _buttons(n).Text <> _items(n).ToString() Then _buttons(n).Text = _items(n).ToString()
            Next
        End Sub

        Private Sub BuildButtons()
            SuspendLayout()
            For Each b In _buttons
                Controls.Remove(b)
                b.Dispose()
            Next
            _buttons.Clear()
            Dim y = _origin.Y
            For n = 0 To _items.Count - 1
                Dim b As New RadioButton With {.Text = _items(n).ToString(), .AutoSize = True, .Location = New Point(_origin.X, y), .Tag = n, .Checked = (n = _checkedIndex)}
                AddHandler b.CheckedChanged, AddressOf ButtonCheckedChanged
                _buttons.Add(b)
                Controls.Add(b)
                y += b.PreferredSize.Height + ItemSpacingVertical
            Next
            ResumeLayout()
            Sync()
        End Sub

        Private Sub ButtonCheckedChanged(sender As Object, e As EventArgs)
            Dim b = DirectCast(sender, RadioButton)
            If b.Checked Then SetChecked(CInt(b.Tag))
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Sync()
            MyBase.OnPaint(e)
        End Sub
        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            Sync()
            MyBase.OnVisibleChanged(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Enum TickmarkLocation
        [Default] = 0
        None = 1
        Both = 4
    End Enum

    Public Enum TrackClickAction
        [Default] = 0
        None = 1
        SmallChange = 2
        LargeChange = 3
        ClickDrag = 4
    End Enum

    Public Enum TrackBarViewStyle
        [Default] = 0
        Standard = 1
        Office2007 = 2
    End Enum

    Public Class TrackBarTickmarkSettings
        Public Property Visible As DefaultableBoolean
        Public Property Location As TickmarkLocation
    End Class

    Public Class TrackBarMidpointSettings
        Public Property TrackOffset As Integer
    End Class

    ''' <summary>A slider between MinValue and MaxValue on a WinForms TrackBar.</summary>
    Public Class UltraTrackBar
        Inherits TrackBar

        Public Property MinValue As Integer
            Get
                Return Minimum
            End Get
            Set(value As Integer)
                Minimum = value
            End Set
        End Property
        Public Property MaxValue As Integer
            Get
                Return Maximum
            End Get
            Set(value As Integer)
                Maximum = value
            End Set
        End Property

        ''' <summary>The position; a value outside the range is taken as the nearest end.</summary>
        Public Shadows Property Value As Integer
            Get
                Return MyBase.Value
            End Get
            Set(value As Integer)
                MyBase.Value = Math.Min(Math.Max(value, Minimum), Maximum)
            End Set
        End Property
        Public Property ValueObject As Object
            Get
                Return Value
            End Get
            Set(value As Object)
                Me.Value = CInt(value)
            End Set
        End Property

        Public Shadows Property Padding As Size
        Public Property TrackClickAction As TrackClickAction
        Public Property ViewStyle As TrackBarViewStyle
        Public ReadOnly Property TickmarkSettingsMajor As New TrackBarTickmarkSettings
        Public ReadOnly Property TickmarkSettingsMinor As New TrackBarTickmarkSettings
        Public ReadOnly Property MidpointSettings As New TrackBarMidpointSettings
    End Class

    Public Enum NumericType
        [Integer] = 0
        [Double] = 1
        [Decimal] = 2
    End Enum

    ''' <summary>A number editor with spin buttons on a WinForms NumericUpDown; decimals follow the input mask.</summary>
    Public Class UltraNumericEditor
        Inherits NumericUpDown

        Private _numericType As NumericType
        Private _maskInput As String = ""

        Public Sub New()
            Minimum = Integer.MinValue
            Maximum = Integer.MaxValue
        End Sub

        Public Property NumericType As NumericType
            Get
                Return _numericType
            End Get
            Set(value As NumericType)
                _numericType = value
                ApplyMask()
            End Set
        End Property

        ''' <summary>The input mask, e.g. "nnnn" or "-nnnnnnnn.nn": the digits after the point give the decimals.</summary>
        Public Property MaskInput As String
            Get
                Return _maskInput
            End Get
            Set(value As String)
                _maskInput = If(value, "")
                ApplyMask()
            End Set
        End Property

        Private Sub ApplyMask()
            Dim dot = _maskInput.IndexOf("."c)
            DecimalPlaces = If(_numericType = NumericType.Integer OrElse dot < 0, 0, _maskInput.Length - dot - 1)
        End Sub

        Public Property MinValue As Object
            Get
                Return AsNumericType(Minimum)
            End Get
            Set(value As Object)
                Minimum = CDec(value)
            End Set
        End Property
        Public Property MaxValue As Object
            Get
                Return AsNumericType(Maximum)
            End Get
            Set(value As Object)
                Maximum = CDec(value)
            End Set
        End Property

        ''' <summary>The number as the NumericType; a value outside the range is taken as the nearest end.</summary>
        Public Shadows Property Value As Object
            Get
                Return AsNumericType(MyBase.Value)
            End Get
            Set(value As Object)
                Dim d = If(value Is Nothing OrElse TypeOf value Is DBNull, 0D, CDec(value))
                MyBase.Value = Math.Min(Math.Max(d, Minimum), Maximum)
            End Set
        End Property

        Private Function AsNumericType(d As Decimal) As Object
            Select Case _numericType
                Case NumericType.Integer : Return CInt(Math.Min(Math.Max(d, Integer.MinValue), Integer.MaxValue))
                Case NumericType.Double : Return CDbl(d)
                Case Else : Return d
            End Select
        End Function

        ''' <summary>
        ''' Only stored here: the number is shown by the NumericUpDown, with its decimals taken from
        ''' MaskInput. Infragistics uses this string to format the value shown while the editor is
        ''' not in edit mode.
        ''' </summary>
        Public Property FormatString As String
        Public Property NullText As String = ""
        Public Property PromptChar As Char = "_"c
        Public Property MaskClipMode As UltraWinMaskedEdit.MaskMode
        Public Property MaskDisplayMode As UltraWinMaskedEdit.MaskMode
        Public Property SpinButtonDisplayStyle As ButtonDisplayStyle
        Public Property ButtonStyle As UIElementButtonStyle
        Public Shadows Property BorderStyle As UIElementBorderStyle
        Public Property Appearance As New Appearance
        Public Property UseAppStyling As Boolean = True
        Public Property UseOsThemes As DefaultableBoolean
        Public Property DrawFilter As IUIElementDrawFilter
    End Class
    ''' <summary>
    ''' A date picker whose Value may be empty (Nothing): an empty picker shows its null text in
    ''' place of the date. Kept by DateEditorBase.
    ''' </summary>
    Friend Class NullableDate
        Private ReadOnly _picker As DateTimePicker
        Private ReadOnly _raiseValueChanged As Action
        Private _format As String = ""
        Private _nullText As String = ""
        Friend IsNull As Boolean

        Friend Sub New(picker As DateTimePicker, raiseValueChanged As Action)
            _picker = picker
            _raiseValueChanged = raiseValueChanged
            Apply()
        End Sub

        Friend Property Format As String
            Get
                Return _format
            End Get
            Set(value As String)
                _format = If(value, "")
                Apply()
            End Set
        End Property
        Friend Property NullText As String
            Get
                Return _nullText
            End Get
            Set(value As String)
                _nullText = If(value, "")
                Apply()
            End Set
        End Property

        ''' <summary>Shows the format, or the null text while empty.</summary>
        Private Sub Apply()
            Dim f = If(IsNull, "'" & If(_nullText.Length = 0, " ", _nullText.Replace("'", "")) & "'", If(_format.Length = 0, Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern, _format))
            If _picker.Format <> DateTimePickerFormat.Custom Then _picker.Format = DateTimePickerFormat.Custom
            If _picker.CustomFormat <> f Then _picker.CustomFormat = f
        End Sub

        ''' <summary>A date picked in the control (the only change made while empty) ends the empty state.</summary>
        Friend Sub Picked()
            If IsNull Then IsNull = False : Apply()
        End Sub

        ''' <summary>A drop-down closed while empty picks the date it shows.</summary>
        Friend Sub ClosedUp()
            If IsNull Then Picked() : _raiseValueChanged()
        End Sub

        Friend Function GetValue() As Object
            If IsNull Then Return Nothing
            Return _picker.Value
        End Function

        ''' <summary>Nothing, DBNull or an empty string empties the control; else the date is shown (held inside the picker's range).</summary>
        Friend Sub SetValue(value As Object)
            Dim wasNull = IsNull
            IsNull = value Is Nothing OrElse TypeOf value Is DBNull OrElse (TypeOf value Is String AndAlso CStr(value).Trim().Length = 0)
            Apply()
            If IsNull Then
                If Not wasNull Then _raiseValueChanged()
                Return
            End If
            Dim d = CDate(value)
            If d < _picker.MinDate Then d = _picker.MinDate
            If d > _picker.MaxDate Then d = _picker.MaxDate
            If d <> _picker.Value Then
                _picker.Value = d
            ElseIf wasNull Then
                _raiseValueChanged()
            End If
        End Sub
    End Class

    ''' <summary>
    ''' The date editors (UltraDateTimeEditor, UltraCalendarCombo): a WinForms DateTimePicker whose
    ''' Value is a date, or Nothing while the editor is empty.
    ''' </summary>
    Public MustInherit Class DateEditorBase
        Inherits DateTimePicker
        Implements ISupportInitialize

        Friend ReadOnly _date As NullableDate

        Public Sub New()
            _date = New NullableDate(Me, Sub() MyBase.OnValueChanged(EventArgs.Empty))
        End Sub

        ''' <summary>The date, or Nothing while the editor is empty.</summary>
        Public Shadows Property Value As Object
            Get
                Return _date.GetValue()
            End Get
            Set(value As Object)
                _date.SetValue(value)
            End Set
        End Property

        Protected Overrides Sub OnValueChanged(e As EventArgs)
            _date?.Picked()
            MyBase.OnValueChanged(e)
        End Sub
        Protected Overrides Sub OnCloseUp(e As EventArgs)
            MyBase.OnCloseUp(e)
            _date.ClosedUp()
        End Sub

        Public Property ButtonStyle As UIElementButtonStyle
        Public Property BorderStyle As UIElementBorderStyle
        Public Property Appearance As New Appearance
        Public Property UseAppStyling As Boolean = True
        Public Property UseOsThemes As DefaultableBoolean
        Public Property DrawFilter As IUIElementDrawFilter

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A date or time editor; the "{time}" mask edits with spin buttons.</summary>
    Public Class UltraDateTimeEditor
        Inherits DateEditorBase

        Private _maskInput As String = ""

        Public Property FormatString As String
            Get
                Return _date.Format
            End Get
            Set(value As String)
                _date.Format = value
            End Set
        End Property
        Public Property NullText As String
            Get
                Return _date.NullText
            End Get
            Set(value As String)
                _date.NullText = value
            End Set
        End Property
        ''' <summary>
        ''' Of the mask, this stub reads only "{time}" and "{date}", switching the picker to spin
        ''' buttons when the mask has "{time}" without "{date}". The shown text follows
        ''' FormatString. Infragistics edits the value through the whole mask.
        ''' </summary>
        Public Property MaskInput As String
            Get
                Return _maskInput
            End Get
            Set(value As String)
                _maskInput = If(value, "")
                Dim timeOnly = _maskInput.Contains("{time}") AndAlso Not _maskInput.Contains("{date}")
                If ShowUpDown <> timeOnly Then ShowUpDown = timeOnly
            End Set
        End Property

        Public Property DropDownButtonDisplayStyle As ButtonDisplayStyle
        Public Property SpinButtonDisplayStyle As ButtonDisplayStyle
    End Class

    ''' <summary>A picture box that shows its image whole, scaled to fit.</summary>
    Public Class UltraPictureBox
        Inherits PictureBox

        Public Sub New()
            SizeMode = PictureBoxSizeMode.Zoom
        End Sub

        Public Property BorderShadowColor As Color
        Public Shadows Property BorderStyle As UIElementBorderStyle
    End Class

    ''' <summary>A drop-down list of ValueListItems on a WinForms ComboBox.</summary>
    Public Class UltraComboEditor
        Inherits ComboBox
        Implements ISupportInitialize

        Private ReadOnly _items As New ValueListItemsCollection
        Private _sortStyle As ValueListSortStyle
        Private _dropDownStyle As DropDownStyle

        Public Sub New()
            _items.Changed = AddressOf SyncItems
        End Sub

        Public Event ValueChanged As EventHandler

        Public Shadows ReadOnly Property Items As ValueListItemsCollection
            Get
                Return _items
            End Get
        End Property

        ''' <summary>The list shows the items in this order; Items keeps the order they were added in.</summary>
        Public Property SortStyle As ValueListSortStyle
            Get
                Return _sortStyle
            End Get
            Set(value As ValueListSortStyle)
                _sortStyle = value
                SyncItems()
            End Set
        End Property

        Private Sub SyncItems()
            Dim selected = SelectedItem
            Dim shown As IEnumerable(Of ValueListItem) = _items
            If _sortStyle = ValueListSortStyle.Ascending Then shown = _items.OrderBy(Function(i) i.ToString(), StringComparer.CurrentCulture)
            MyBase.BeginUpdate()
            MyBase.Items.Clear()
            For Each i In shown
                MyBase.Items.Add(i)
            Next
            MyBase.EndUpdate()
            If selected IsNot Nothing AndAlso _items.Contains(selected) Then SelectedItem = selected
        End Sub

        Public Shadows Property SelectedItem As ValueListItem
            Get
                Return TryCast(MyBase.SelectedItem, ValueListItem)
            End Get
            Set(value As ValueListItem)
                MyBase.SelectedItem = value
            End Set
        End Property

        ''' <summary>The DataValue of the selected item; setting it selects the item holding an equal value.</summary>
        Public Property Value As Object
            Get
                Dim i = SelectedItem
                Return If(i Is Nothing, Nothing, i.DataValue)
            End Get
            Set(value As Object)
                For n = 0 To _items.Count - 1
                    If SameValue(_items(n).DataValue, value) Then SelectedItem = _items(n) : Return
                Next
                SelectedIndex = -1
            End Set
        End Property

        ''' <summary>Whether two data values are equal; numbers, enums and their texts count by their value.</summary>
        Friend Shared Function SameValue(a As Object, b As Object) As Boolean
            If Object.Equals(a, b) Then Return True
            If a Is Nothing OrElse b Is Nothing OrElse TypeOf a Is DBNull OrElse TypeOf b Is DBNull Then Return False
            Dim x, y As Decimal
            If Decimal.TryParse(NumberText(a), x) AndAlso Decimal.TryParse(NumberText(b), y) Then Return x = y
            Return String.Equals(a.ToString(), b.ToString())
        End Function
        Private Shared Function NumberText(o As Object) As String
            If TypeOf o Is [Enum] Then Return System.Convert.ToInt64(o).ToString()
            Return o.ToString()
        End Function

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Public Shadows Property DropDownStyle As DropDownStyle
            Get
                Return _dropDownStyle
            End Get
            Set(value As DropDownStyle)
                _dropDownStyle = value
                MyBase.DropDownStyle = If(value = Infragistics.Win.DropDownStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property

        ''' <summary>
        ''' Only stored and never drawn: with no item selected, the ComboBox shows empty or typed
        ''' text. Infragistics shows this text in the edit portion while no item is selected.
        ''' </summary>
        Public Property NullText As String = ""
        ''' <summary>
        ''' This property hides the ComboBox's own AutoCompleteMode and is only stored, so typing
        ''' neither suggests nor appends items. In Infragistics it appends or suggests matching list
        ''' items as the user types.
        ''' </summary>
        Public Shadows Property AutoCompleteMode As Infragistics.Win.AutoCompleteMode
        Public Property AutoSuggestFilterMode As AutoSuggestFilterMode
        Public Property BorderStyle As UIElementBorderStyle
        Public Property ButtonStyle As UIElementButtonStyle
        Public Property Appearance As New Appearance
        Public Property UseAppStyling As Boolean = True
        Public Property UseOsThemes As DefaultableBoolean
        Public Property DrawFilter As IUIElementDrawFilter

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win
    ''' <summary>The text part of an editor; draw filters look for it by type.</summary>
    Public Class EditorWithTextDisplayTextUIElement
        Inherits TextUIElement
        Public Sub New(parent As UIElement, text As String)
            MyBase.New(parent, text)
        End Sub
    End Class
End Namespace

Namespace Infragistics.Win
    ''' <summary>An editor with its text part; draw filters look for it by type.</summary>
    Public Class EditorWithTextUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class
End Namespace
