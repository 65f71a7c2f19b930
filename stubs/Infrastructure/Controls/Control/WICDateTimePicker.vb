' Stand-in for the host's TALMEBEX.Infrastructure.Control: the date picker bound through its Offset.

Namespace TALMEBEX.Infrastructure.Control

    ''' <summary>
    ''' A date picker whose bindings never update their source by themselves: with BindType OffSet
    ''' the picker writes the date the user picks through its "Offset" binding. An Offset outside
    ''' the picker's range (the empty date of a new record) shows as a blank field.
    ''' </summary>
    Public Class WICDateTimePicker
        Inherits DateTimePicker

        Public Enum BindTypes
            OffSet
            DateTime_Type
        End Enum

        Public Enum DateTypes
            DateOnly
            DropDown
        End Enum

#Region " Members "

        Private _offset As DateTimeOffset
        Private _customFormat As String = "MM/dd/yyyy"
        Private _isBlank As Boolean
        Private _readOnly As Boolean
        Private _settingValue As Boolean

#End Region

        Public Sub New()
            Me.Format = DateTimePickerFormat.Custom
            MyBase.CustomFormat = Me._customFormat
        End Sub

#Region " Properties "

        Public Property CanBeNull() As Boolean
        Public Property IncompleteDate() As Boolean
        Public Property SuppressValidation() As Boolean
        Public Property UseUTC() As Boolean
        Public Property UsingShortDate() As Boolean
        Public Property BindType() As BindTypes = BindTypes.OffSet
        Public Property DateType() As DateTypes = DateTypes.DateOnly

        ''' <summary>
        ''' While True, a date the user picks is put back at once.
        ''' </summary>
        Public Property [ReadOnly]() As Boolean
            Get
                Return Me._readOnly
            End Get
            Set(ByVal value As Boolean)
                Me._readOnly = value
            End Set
        End Property

        Public Shadows Property CustomFormat() As String
            Get
                Return Me._customFormat
            End Get
            Set(ByVal value As String)
                Me._customFormat = value
                Me.ShowFormat()
            End Set
        End Property

        ''' <summary>
        ''' The bound date. Setting it shows the date without writing it back.
        ''' </summary>
        Public Property Offset() As DateTimeOffset
            Get
                Return Me._offset
            End Get
            Set(ByVal value As DateTimeOffset)
                Me._offset = value
                Me._isBlank = value.DateTime < Me.MinDate OrElse value.DateTime > Me.MaxDate
                If Not Me._isBlank Then
                    Me.SetValueQuietly(value.DateTime)
                End If
                Me.ShowFormat()
            End Set
        End Property

#End Region

#Region " Events "

        Protected Overrides Sub OnValueChanged(ByVal eventargs As System.EventArgs)
            If Me._settingValue Then
                Return
            End If
            If Me._readOnly Then
                If Not Me._isBlank Then
                    Me.SetValueQuietly(Me._offset.DateTime)
                End If
                Return
            End If
            Me.WriteOffset()
            MyBase.OnValueChanged(eventargs)
        End Sub

        ''' <summary>
        ''' A blank field picking the date it already holds raises no ValueChanged, so closing the
        ''' calendar writes it.
        ''' </summary>
        Protected Overrides Sub OnCloseUp(ByVal eventargs As System.EventArgs)
            If Me._isBlank AndAlso Not Me._readOnly Then
                Me.WriteOffset()
            End If
            MyBase.OnCloseUp(eventargs)
        End Sub

#End Region

#Region " Helpers "

        Private Sub SetValueQuietly(ByVal value As Date)
            Me._settingValue = True
            Try
                Me.Value = value
            Finally
                Me._settingValue = False
            End Try
        End Sub

        Private Sub ShowFormat()
            If Me._isBlank Then
                MyBase.CustomFormat = " "
            Else
                MyBase.CustomFormat = Me._customFormat
            End If
        End Sub

        Private Sub WriteOffset()
            Me._offset = New DateTimeOffset(Me.Value.Date)
            Me._isBlank = False
            Me.ShowFormat()
            If Me.BindType = BindTypes.OffSet Then
                Dim aBinding As Binding = Me.DataBindings("Offset")
                If aBinding IsNot Nothing AndAlso aBinding.IsBinding Then
                    aBinding.WriteValue()
                End If
            End If
        End Sub

#End Region

    End Class

End Namespace
