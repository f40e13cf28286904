Namespace [Interface].BusinessEntities

    Public MustInherit Class EntityBase
        Implements INotifyPropertyChanged

        Private _isChanged As Boolean

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Public Property isNew As Boolean

        ''' <summary>
        ''' Property name mapped to the value recorded for it; isChanged compares current values
        ''' against these.
        ''' </summary>
        Public ReadOnly Property OriginalValues As New Dictionary(Of String, Object)

        Public Property isChanged() As Boolean
            Get
                If _isChanged Then Return True
                For Each pair As KeyValuePair(Of String, Object) In OriginalValues
                    Dim prop As PropertyInfo = Me.GetType().GetProperty(pair.Key)
                    ' The entity counts as changed if the flag is set or any recorded property now
                    ' differs by Object.Equals. Keys that name no public property are skipped.
                    If prop IsNot Nothing AndAlso Not Object.Equals(prop.GetValue(Me, Nothing), pair.Value) Then Return True
                Next
                Return False
            End Get
            Set(ByVal value As Boolean)
                _isChanged = value
            End Set
        End Property

        Protected Sub SetValue(Of T)(ByRef field As T, ByVal value As T, ByVal propertyName As String)
            ' Equal values raise no PropertyChanged, so bound controls are not refreshed
            ' needlessly. SetValue does not touch _isChanged; that comes from the OriginalValues
            ' comparison.
            If Object.Equals(field, value) Then Return
            field = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

End Namespace
