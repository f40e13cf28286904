Namespace Control

    ''' <summary>
    ''' A date picker that tolerates dates outside its range (it shows no date), can be cleared
    ''' with Delete or Backspace when CanBeNull, and with BindType WicBinding writes its DateOnly
    ''' and NullableDateOnly bindings itself when the user changes or clears the date.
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

        Private _bindType As BindTypes
        Private _dateType As DateTypes
        Private _canBeNull As Boolean
        Private _readOnly As Boolean
        Private _isEmpty As Boolean
        Private _settingByCode As Boolean
        Private _savedFormat As DateTimePickerFormat
        Private _savedCustomFormat As String
        Private _dateAsSaved As DateTimeOffset
        Private _nullableDateAsSaved As DateTimeOffset
        Private _offset As DateTimeOffset
        Private _incompleteDate As Boolean
        Private _suppressValidation As Boolean
        Private _useTime As Boolean
        Private _useUTC As Boolean
        Private _usingShortDate As Boolean

        Public Sub New()
            Format = DateTimePickerFormat.Custom
            CustomFormat = "MM/dd/yyyy"
        End Sub

        Public Property BindType() As BindTypes
            Get
                Return _bindType
            End Get
            Set(ByVal value As BindTypes)
                _bindType = value
            End Set
        End Property

        Public Property DateType() As DateTypes
            Get
                Return _dateType
            End Get
            Set(ByVal value As DateTypes)
                _dateType = value
            End Set
        End Property

        ''' <summary>
        ''' True when the user may clear the date with Delete or Backspace.
        ''' </summary>
        Public Property CanBeNull() As Boolean
            Get
                Return _canBeNull
            End Get
            Set(ByVal value As Boolean)
                _canBeNull = value
            End Set
        End Property

        ''' <summary>
        ''' The date shown, without its time; Date.MinValue when no date is shown. A date
        ''' outside MinDate..MaxDate shows no date.
        ''' </summary>
        Public Property DateOnly() As Date
            Get
                Return Value.Date
            End Get
            Set(ByVal value As Date)
                SetByCode(value.Date)
            End Set
        End Property

        ''' <summary>
        ''' The date shown, without its time; Nothing when no date is shown.
        ''' </summary>
        Public Property NullableDateOnly() As Date?
            Get
                If _isEmpty Then Return Nothing
                Return MyBase.Value.Date
            End Get
            Set(ByVal value As Date?)
                If value.HasValue Then
                    SetByCode(value.Value.Date)
                Else
                    ShowEmpty()
                End If
            End Set
        End Property

        ''' <summary>
        ''' The date and time shown; Date.MinValue when no date is shown. A value outside
        ''' MinDate..MaxDate shows no date instead of throwing.
        ''' </summary>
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
                Enabled = Not value
            End Set
        End Property

        Public Property DateAsSaved() As DateTimeOffset
            Get
                Return _dateAsSaved
            End Get
            Set(ByVal value As DateTimeOffset)
                _dateAsSaved = value
            End Set
        End Property

        Public Property NullableDateAsSaved() As DateTimeOffset
            Get
                Return _nullableDateAsSaved
            End Get
            Set(ByVal value As DateTimeOffset)
                _nullableDateAsSaved = value
            End Set
        End Property

        Public Property Offset() As DateTimeOffset
            Get
                Return _offset
            End Get
            Set(ByVal value As DateTimeOffset)
                _offset = value
            End Set
        End Property

        Public Property IncompleteDate() As Boolean
            Get
                Return _incompleteDate
            End Get
            Set(ByVal value As Boolean)
                _incompleteDate = value
            End Set
        End Property

        Public Property SuppressValidation() As Boolean
            Get
                Return _suppressValidation
            End Get
            Set(ByVal value As Boolean)
                _suppressValidation = value
            End Set
        End Property

        Public Property UseTime() As Boolean
            Get
                Return _useTime
            End Get
            Set(ByVal value As Boolean)
                _useTime = value
            End Set
        End Property

        Public Property UseUTC() As Boolean
            Get
                Return _useUTC
            End Get
            Set(ByVal value As Boolean)
                _useUTC = value
            End Set
        End Property

        Public Property UsingShortDate() As Boolean
            Get
                Return _usingShortDate
            End Get
            Set(ByVal value As Boolean)
                _usingShortDate = value
            End Set
        End Property

        ''' <summary>
        ''' A change that does not come from code is the user's: the date shows again and,
        ''' with BindType WicBinding, the bindings are written before the handlers run.
        ''' </summary>
        Protected Overrides Sub OnValueChanged(ByVal eventargs As System.EventArgs)
            If Not _settingByCode Then
                ShowDate()
                WriteBindings()
            End If
            MyBase.OnValueChanged(eventargs)
        End Sub

        ''' <summary>
        ''' Delete or Backspace clears the date when CanBeNull.
        ''' </summary>
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If _canBeNull AndAlso Not _readOnly AndAlso (e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back) Then
                NullableDateOnly = Nothing
                WriteBindings()
                e.Handled = True
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Private Sub SetByCode(ByVal value As Date)
            If value < MinDate OrElse value > MaxDate Then
                ShowEmpty()
                Return
            End If
            _settingByCode = True
            MyBase.Value = value
            _settingByCode = False
            ShowDate()
        End Sub

        ' No date is shown as a blank custom format; the format in use is kept to restore it.
        ' Mono does not repaint on a CustomFormat change alone, hence the Invalidate.
        Private Sub ShowEmpty()
            If _isEmpty Then Return
            _savedFormat = Format
            _savedCustomFormat = CustomFormat
            _isEmpty = True
            Format = DateTimePickerFormat.Custom
            CustomFormat = " "
            Invalidate()
        End Sub

        Private Sub ShowDate()
            If Not _isEmpty Then Return
            _isEmpty = False
            CustomFormat = _savedCustomFormat
            Format = _savedFormat
            Invalidate()
        End Sub

        Private Sub WriteBindings()
            If _bindType <> BindTypes.WicBinding Then Return
            For Each item As Binding In DataBindings
                If item.PropertyName = "DateOnly" OrElse item.PropertyName = "NullableDateOnly" Then
                    If item.PropertyName = "NullableDateOnly" Then UseNothingForNoDate(item)
                    item.WriteValue()
                End If
            Next
        End Sub

        ' Mono writes DBNull for an empty value by default, which a Nullable property cannot take.
        Private Shared Sub UseNothingForNoDate(ByVal item As Binding)
            If Not Convert.IsDBNull(item.DataSourceNullValue) OrElse item.BindingManagerBase Is Nothing Then Return
            Dim prop As PropertyDescriptor = item.BindingManagerBase.GetItemProperties().Find(item.BindingMemberInfo.BindingField, True)
            If prop IsNot Nothing AndAlso Nullable.GetUnderlyingType(prop.PropertyType) IsNot Nothing Then item.DataSourceNullValue = Nothing
        End Sub

    End Class

End Namespace
