Namespace [Interface].BusinessEntities

    ''' <summary>
    ''' Base of the client-side entities: new and changed flags, the values as loaded, and
    ''' PropertyChanged for binding.
    ''' </summary>
    Public MustInherit Class EntityBase
        Implements INotifyPropertyChanged

        Private _isNew As Boolean
        Private _isChanged As Boolean
        Private ReadOnly _originalValues As New Dictionary(Of String, Object)

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Public Property isNew() As Boolean
            Get
                Return _isNew
            End Get
            Set(ByVal value As Boolean)
                _isNew = value
            End Set
        End Property

        ''' <summary>
        ''' Property name to the value it had when loaded; filled by the translators.
        ''' </summary>
        Public ReadOnly Property OriginalValues() As Dictionary(Of String, Object)
            Get
                Return _originalValues
            End Get
        End Property

        ''' <summary>
        ''' True when set True, or when a property named in OriginalValues now holds another
        ''' value than the one loaded.
        ''' </summary>
        Public Property isChanged() As Boolean
            Get
                If _isChanged Then Return True
                For Each pair As KeyValuePair(Of String, Object) In _originalValues
                    Dim prop As PropertyInfo = Me.GetType().GetProperty(pair.Key)
                    If prop IsNot Nothing AndAlso Not Object.Equals(prop.GetValue(Me, Nothing), pair.Value) Then Return True
                Next
                Return False
            End Get
            Set(ByVal value As Boolean)
                _isChanged = value
            End Set
        End Property

        ''' <summary>
        ''' Assigns a property's field and raises PropertyChanged when the value differs.
        ''' </summary>
        Protected Sub SetValue(Of T)(ByRef field As T, ByVal value As T, ByVal propertyName As String)
            If Object.Equals(field, value) Then Return
            field = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

End Namespace
