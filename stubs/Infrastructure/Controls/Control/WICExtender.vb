' Stand-in for the host's TALMEBEX.Infrastructure.Control: the component that marks required labels
' and limits what the user types into text fields.

Namespace TALMEBEX.Infrastructure.Control

    ''' <summary>
    ''' A required label shows a leading "*" in red. A TextBox given a value type other than Text or
    ''' AllType accepts only the characters of a number of that type: digits, a "-" in front when
    ''' it can be negative, one "." for Number, and no more whole-number digits than its integer
    ''' length (0 = any). "$" and "," left by a display format are ignored.
    ''' </summary>
    Public Class WICExtender
        Inherits System.ComponentModel.Component

#Region " Members "

        Private ReadOnly _required As New Dictionary(Of System.Windows.Forms.Control, Boolean)
        Private ReadOnly _valueTypes As New Dictionary(Of System.Windows.Forms.Control, AcceptedType)
        Private ReadOnly _integerLengths As New Dictionary(Of System.Windows.Forms.Control, Byte)
        Private ReadOnly _canBeNegative As New Dictionary(Of System.Windows.Forms.Control, Boolean)

#End Region

#Region " Constructors "

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' Marking adds the "*" and the red colour; unmarking a label that was marked takes them
        ''' away. A label never marked is left as it is.
        ''' </summary>
        Public Sub SetRequired(ByVal ctl As System.Windows.Forms.Control, ByVal value As Boolean)
            Dim wasRequired As Boolean = False
            Me._required.TryGetValue(ctl, wasRequired)
            Me._required(ctl) = value
            If value Then
                ctl.ForeColor = Color.Red
                If ctl.Text.Length > 0 AndAlso Not ctl.Text.StartsWith("*") Then
                    ctl.Text = "*" & ctl.Text
                End If
            ElseIf wasRequired Then
                ctl.ForeColor = SystemColors.ControlText
                ctl.Text = ctl.Text.TrimStart("*"c)
            End If
        End Sub

        Public Sub SetValueType(ByVal ctl As System.Windows.Forms.Control, ByVal value As AcceptedType)
            If Not Me._valueTypes.ContainsKey(ctl) Then
                AddHandler ctl.KeyPress, AddressOf Me.OnKeyPress
            End If
            Me._valueTypes(ctl) = value
        End Sub

        Public Sub SetIntegerLength(ByVal ctl As System.Windows.Forms.Control, ByVal value As Byte)
            Me._integerLengths(ctl) = value
        End Sub

        Public Sub SetCanBeNegative(ByVal ctl As System.Windows.Forms.Control, ByVal value As Boolean)
            Me._canBeNegative(ctl) = value
        End Sub

        ''' <summary>
        ''' This stand-in never resizes controls, so the flag changes nothing.
        ''' </summary>
        Public Sub SetNeverResize(ByVal ctl As System.Windows.Forms.Control, ByVal value As Boolean)
        End Sub

        ''' <summary>
        ''' Lets go of every control.
        ''' </summary>
        Public Sub CleanUp()
            For Each ctl As System.Windows.Forms.Control In Me._valueTypes.Keys
                RemoveHandler ctl.KeyPress, AddressOf Me.OnKeyPress
            Next
            Me._valueTypes.Clear()
            Me._required.Clear()
            Me._integerLengths.Clear()
            Me._canBeNegative.Clear()
        End Sub

#End Region

#Region " Typing "

        Private Sub OnKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            Dim aTextBox As TextBox = TryCast(sender, TextBox)
            If aTextBox Is Nothing OrElse Char.IsControl(e.KeyChar) Then
                Return
            End If
            Dim aType As AcceptedType = Me._valueTypes(aTextBox)
            If aType = AcceptedType.Text OrElse aType = AcceptedType.AllType Then
                Return
            End If
            Dim aText As String = aTextBox.Text.Remove(aTextBox.SelectionStart, aTextBox.SelectionLength).Insert(aTextBox.SelectionStart, e.KeyChar)
            e.Handled = Not Me.IsAccepted(aTextBox, aType, aText)
        End Sub

        Private Function IsAccepted(ByVal ctl As System.Windows.Forms.Control, ByVal aType As AcceptedType, ByVal text As String) As Boolean
            Dim aText As String = text.Replace("$", String.Empty).Replace(",", String.Empty)
            If aText.StartsWith("-") Then
                Dim canBeNegative As Boolean = False
                Me._canBeNegative.TryGetValue(ctl, canBeNegative)
                If Not canBeNegative Then
                    Return False
                End If
                aText = aText.Substring(1)
            End If
            Dim parts() As String = aText.Split("."c)
            If parts.Length > 2 OrElse (parts.Length = 2 AndAlso aType <> AcceptedType.Number) Then
                Return False
            End If
            For Each part As String In parts
                For Each c As Char In part
                    If Not Char.IsDigit(c) Then
                        Return False
                    End If
                Next
            Next
            Dim integerLength As Byte = 0
            Me._integerLengths.TryGetValue(ctl, integerLength)
            Return integerLength = 0 OrElse parts(0).Length <= integerLength
        End Function

#End Region

    End Class

End Namespace
