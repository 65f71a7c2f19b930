' Stand-in for the host's TALMEBEX.Infrastructure.Control: the grid column of dates.

Namespace TALMEBEX.Infrastructure.Control

    ''' <summary>
    ''' A text column bound to a Date property, shown and typed in CustomFormat. Its cells edit in
    ''' their own text box, so limits a screen puts on the grid's other text boxes do not reach it.
    ''' </summary>
    Public Class DataGridViewDatePickerColumn
        Inherits DataGridViewTextBoxColumn

        Public Sub New()
            Me.CellTemplate = New DatePickerCell()
        End Sub

#Region " Properties "

        Public Property BindType() As WICDateTimePicker.BindTypes
        Public Property DateType() As WICDateTimePicker.DateTypes
        Public Property UseUTC() As Boolean

        Public Property CustomFormat() As String
            Get
                Return Me.DefaultCellStyle.Format
            End Get
            Set(ByVal value As String)
                Me.DefaultCellStyle.Format = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' A text cell whose editor is a text box of its own type.
        ''' </summary>
        Private Class DatePickerCell
            Inherits DataGridViewTextBoxCell

            Public Overrides ReadOnly Property EditType() As Type
                Get
                    Return GetType(DatePickerEditingControl)
                End Get
            End Property

        End Class

        Private Class DatePickerEditingControl
            Inherits DataGridViewTextBoxEditingControl
        End Class

    End Class

End Namespace
