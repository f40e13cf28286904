Namespace Control

    ''' <summary>
    ''' A DateTimePicker that can show no date. The empty state is a blank custom format, while the
    ''' base value keeps its last date, and _isEmpty records which state is shown.
    ''' </summary>
    Public Class WICDateTimePicker
        Inherits DateTimePicker

        Public Enum BindTypes
            Normal
            WicBinding
        End Enum

        Public Enum DateTypes
            Effective
            Normal
        End Enum

        Private _readOnly As Boolean
        Private _isEmpty As Boolean
        ''' <summary>
        ''' True only while SetByCode assigns the base value, so OnValueChanged doesn't treat that
        ''' assignment as a user edit.
        ''' </summary>
        Private _settingByCode As Boolean
        ''' <summary>
        ''' Format and CustomFormat in force before ShowEmpty blanked the display; ShowDate puts
        ''' them back.
        ''' </summary>
        Private _savedFormat As DateTimePickerFormat
        Private _savedCustomFormat As String

        Public Sub New()
            Format = DateTimePickerFormat.Custom
            ' The constructor's month/day/year custom format is what ShowEmpty saves and ShowDate
            ' restores unless Format is changed later.
            CustomFormat = "MM/dd/yyyy"
        End Sub

        Public Property BindType As BindTypes

        Public Property DateType As DateTypes

        Public Property CanBeNull As Boolean

        Public Property DateOnly() As Date
            Get
                ' This goes through the shadowed Value, so an empty picker gives Date.MinValue
                ' here.
                Return Value.Date
            End Get
            Set(ByVal value As Date)
                SetByCode(value.Date)
            End Set
        End Property

        Public Property NullableDateOnly() As Date?
            Get
                If _isEmpty Then Return Nothing
                ' MyBase.Value is read directly because the empty case has already returned
                ' Nothing.
                Return MyBase.Value.Date
            End Get
            Set(ByVal value As Date?)
                If value.HasValue Then
                    SetByCode(value.Value.Date)
                Else
                    ' Nothing blanks the display but does not change the base value underneath.
                    ShowEmpty()
                End If
            End Set
        End Property

        ' Date.MinValue when no date is shown; a value outside MinDate..MaxDate shows no date instead of throwing.
        Public Shadows Property Value() As Date
            Get
                If _isEmpty Then Return Date.MinValue
                Return MyBase.Value
            End Get
            Set(ByVal value As Date)
                SetByCode(value)
            End Set
        End Property

        Public Property [ReadOnly]() As Boolean
            Get
                Return _readOnly
            End Get
            Set(ByVal value As Boolean)
                _readOnly = value
                ' Read-only is shown by disabling the control, which also blocks the drop-down and
                ' keys.
                Enabled = Not value
            End Set
        End Property

        Public Property DateAsSaved As DateTimeOffset

        Public Property NullableDateAsSaved As DateTimeOffset

        Public Property Offset As DateTimeOffset

        Public Property IncompleteDate As Boolean

        Public Property SuppressValidation As Boolean

        Public Property UseTime As Boolean

        Public Property UseUTC As Boolean

        Public Property UsingShortDate As Boolean

        Protected Overrides Sub OnValueChanged(ByVal eventargs As System.EventArgs)
            ' A user edit brings a blank picker back to showing its date and writes the date to
            ' the source at once. Assignments made by SetByCode skip both steps.
            If Not _settingByCode Then
                ShowDate()
                WriteBindings()
            End If
            MyBase.OnValueChanged(eventargs)
        End Sub

        Private Sub ShowHeldDateOnDropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DropDown
            ' Opening the calendar on an empty, editable picker counts as choosing the held date,
            ' so it is shown and written back. A picker that shows a date, or a read-only one, is
            ' left alone.
            If Not _isEmpty OrElse _readOnly Then Return
            ShowDate()
            WriteBindings()
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            ' With CanBeNull, Delete or Backspace clears the date and writes the empty value to
            ' the source. e.Handled is set before the base handler runs.
            If CanBeNull AndAlso Not _readOnly AndAlso (e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back) Then
                NullableDateOnly = Nothing
                WriteBindings()
                e.Handled = True
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Private Sub SetByCode(ByVal value As Date)
            ' The base Value throws for dates outside MinDate..MaxDate, so those dates blank the
            ' picker instead. For example, Date.MinValue (year 1) is below the default MinDate and
            ' shows no date.
            If value < MinDate OrElse value > MaxDate Then
                ShowEmpty()
                Return
            End If
            ' The flag covers only the assignment, so the ValueChanged that the assignment raises
            ' skips ShowDate and WriteBindings.
            _settingByCode = True
            MyBase.Value = value
            _settingByCode = False
            ' This is called after the assignment so a blank picker shows the date even when the
            ' value is unchanged and no ValueChanged fires.
            ShowDate()
        End Sub

        ' Mono does not repaint on a CustomFormat change alone, hence the Invalidate.
        Private Sub ShowEmpty()
            ' The guard keeps a second call from saving the blank format over the real one, which
            ' ShowDate would then restore.
            If _isEmpty Then Return
            _savedFormat = Format
            _savedCustomFormat = CustomFormat
            _isEmpty = True
            Format = DateTimePickerFormat.Custom
            ' A single space as the custom format draws no date text.
            CustomFormat = " "
            Invalidate()
        End Sub

        Private Sub ShowDate()
            ' Nothing has been saved unless ShowEmpty ran, so the guard keeps unset saved formats
            ' from being applied.
            If Not _isEmpty Then Return
            _isEmpty = False
            CustomFormat = _savedCustomFormat
            Format = _savedFormat
            Invalidate()
        End Sub

        Private Sub WriteBindings()
            ' Only pickers set to WicBinding push their values here.
            If BindType <> BindTypes.WicBinding Then Return
            For Each item As Binding In DataBindings
                ' NullableDateOnly first has its null value adjusted; both date properties are
                ' then written to the source.
                If item.PropertyName = "NullableDateOnly" Then UseNothingForNoDate(item)
                If item.PropertyName = "DateOnly" OrElse item.PropertyName = "NullableDateOnly" Then item.WriteValue()
            Next
        End Sub

        ' Mono writes DBNull for an empty value by default, which a Nullable property cannot take.
        Private Shared Sub UseNothingForNoDate(ByVal item As Binding)
            ' This acts only when the binding's null value is DBNull and a binding manager exists
            ' to read the property types from.
            If Not Convert.IsDBNull(item.DataSourceNullValue) OrElse item.BindingManagerBase Is Nothing Then Return
            Dim prop As PropertyDescriptor = item.BindingManagerBase.GetItemProperties().Find(item.BindingMemberInfo.BindingField, True)
            ' Nothing replaces DBNull only when the bound field is a Nullable(Of T). For example,
            ' a Date? field gets Nothing, while a plain Date field keeps DBNull.
            If prop IsNot Nothing AndAlso Nullable.GetUnderlyingType(prop.PropertyType) IsNot Nothing Then item.DataSourceNullValue = Nothing
        End Sub

    End Class

End Namespace
