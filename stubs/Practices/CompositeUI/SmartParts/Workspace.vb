' Replacement for Microsoft.Practices.CompositeUI.SmartParts (Workspace), written for this project:
' a panel that shows forms inside it, the last shown on top.

Imports System.Windows.Forms

Namespace Microsoft.Practices.CompositeUI.SmartParts

    ''' <summary>
    ''' A panel workspace. A form shown here loses its border and fills the panel; the last shown
    ''' smart part is the active one.
    ''' </summary>
    Public Class Workspace
        Inherits Panel
        Implements IWorkspace

#Region " Private Members "

        ''' <summary>
        ''' The smart parts in the panel, in the order they were last shown.
        ''' </summary>
        Private ReadOnly _smartParts As New List(Of Object)

#End Region

#Region " IWorkspace "

        Public ReadOnly Property ActiveSmartPart() As Object Implements IWorkspace.ActiveSmartPart
            Get
                If Me._smartParts.Count = 0 Then
                    Return Nothing
                End If
                Return Me._smartParts(Me._smartParts.Count - 1)
            End Get
        End Property

        Public Overloads Sub Show(ByVal smartPart As Object) Implements IWorkspace.Show
            Dim control As Control = DirectCast(smartPart, Control)
            Dim form As Form = TryCast(smartPart, Form)
            If form IsNot Nothing Then
                form.TopLevel = False
                form.FormBorderStyle = FormBorderStyle.None
            End If
            control.Dock = DockStyle.Fill
            Me._smartParts.Remove(smartPart)
            Me._smartParts.Add(smartPart)
            If Not Me.Controls.Contains(control) Then
                Me.Controls.Add(control)
            End If
            control.Show()
            control.BringToFront()
        End Sub

        ''' <summary>
        ''' Takes the smart part out of the panel without disposing it.
        ''' </summary>
        Public Sub Close(ByVal smartPart As Object) Implements IWorkspace.Close
            Me.Controls.Remove(DirectCast(smartPart, Control))
            Me._smartParts.Remove(smartPart)
        End Sub

#End Region

#Region " Overridden Methods "

        ''' <summary>
        ''' A form disposed while shown leaves the panel by itself; it stops being a smart part here.
        ''' </summary>
        Protected Overrides Sub OnControlRemoved(ByVal e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            Me._smartParts.Remove(e.Control)
        End Sub

#End Region

    End Class

End Namespace
