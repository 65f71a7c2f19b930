' Stand-in for the host's TALMEBEX.Infrastructure.Control: the binding the screens' designers create.

Namespace TALMEBEX.Infrastructure.Control

    ''' <summary>
    ''' A plain Binding, built with the same arguments.
    ''' </summary>
    Public Class WicBinding
        Inherits Binding

#Region " Constructors "

        Public Sub New(ByVal propertyName As String, ByVal dataSource As Object, ByVal dataMember As String, ByVal formattingEnabled As Boolean)
            MyBase.New(propertyName, dataSource, dataMember, formattingEnabled)
        End Sub

        Public Sub New(ByVal propertyName As String, ByVal dataSource As Object, ByVal dataMember As String, ByVal formattingEnabled As Boolean, _
                       ByVal updateMode As DataSourceUpdateMode)
            MyBase.New(propertyName, dataSource, dataMember, formattingEnabled, updateMode)
        End Sub

        Public Sub New(ByVal propertyName As String, ByVal dataSource As Object, ByVal dataMember As String, ByVal formattingEnabled As Boolean, _
                       ByVal updateMode As DataSourceUpdateMode, ByVal nullValue As Object, ByVal formatString As String)
            MyBase.New(propertyName, dataSource, dataMember, formattingEnabled, updateMode, nullValue, formatString)
            ' Mono's Binding constructors drop formattingEnabled, which leaves the format string unused.
            Me.FormattingEnabled = formattingEnabled
        End Sub

#End Region

    End Class

End Namespace
