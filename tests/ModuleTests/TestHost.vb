' Test helpers: the example host as the tests start it, answers to the module's message boxes, and the
' user's rights and levels a test sets.
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.SecurityController.Interface.Services

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the example host and pumps its window messages.
''' </summary>
Public Module TestHost

    ''' <summary>
    ''' A shown host window with the module loaded and a fresh server.
    ''' </summary>
    Public Function StartShell() As Shell.ShellForm
        Dim shell As New Shell.ShellForm()
        shell.Show()
        Pump()
        Return shell
    End Function

    ''' <summary>
    ''' Opens a screen from the host's menu and returns its view.
    ''' </summary>
    Public Function OpenScreen(Of TView)(ByVal shell As Shell.ShellForm, ByVal screen As String) As TView
        Assert.True(shell.OpenScreen(screen))
        Pump()
        Return CType(shell.OpenView, TView)
    End Function

    ''' <summary>
    ''' A control of the view by its name.
    ''' </summary>
    Public Function Find(Of T As Control)(ByVal view As Control, ByVal name As String) As T
        Return CType(view.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' A button inside the view (the navigator's too) by its text, without the access key's &amp;.
    ''' </summary>
    Public Function Button(ByVal parent As Control, ByVal text As String) As Button
        For Each child As Control In parent.Controls
            If TypeOf child Is Button AndAlso child.Text.Replace("&", "") = text Then
                Return CType(child, Button)
            End If
            Dim found As Button = Button(child, text)
            If found IsNot Nothing Then
                Return found
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Clicks an enabled button of the view as a user does.
    ''' </summary>
    Public Sub Click(ByVal view As Control, ByVal text As String)
        Dim target As Button = Button(view, text)
        Assert.True(target.Enabled, text)
        target.PerformClick()
        Pump()
    End Sub

    Public Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
    End Sub

End Module

''' <summary>
''' Answers the message boxes the code under test shows, in order, by clicking the named button,
''' and records each box's caption.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Private ReadOnly _answers As New Queue(Of String)
    Private ReadOnly _captions As New List(Of String)
    Private ReadOnly _timer As New Timer()

    Public Sub New(ByVal ParamArray answers As String())
        For Each answer As String In answers
            Me._answers.Enqueue(answer)
        Next
        Me._timer.Interval = 50
        AddHandler Me._timer.Tick, AddressOf Me.OnTick
        Me._timer.Start()
    End Sub

    ''' <summary>
    ''' The captions of the boxes answered so far.
    ''' </summary>
    Public ReadOnly Property Captions() As List(Of String)
        Get
            Return Me._captions
        End Get
    End Property

    Private Sub OnTick(ByVal sender As Object, ByVal e As EventArgs)
        Dim forms As New List(Of Form)
        For Each form As Form In Application.OpenForms
            forms.Add(form)
        Next
        For Each form As Form In forms
            If form.GetType().FullName.EndsWith("MessageBoxForm") AndAlso Me._answers.Count > 0 Then
                Dim answer As String = Me._answers.Dequeue()
                Me._captions.Add(form.Text)
                For Each control As Control In form.Controls
                    If TypeOf control Is Button AndAlso control.Text.Replace("&", "") = answer Then
                        CType(control, Button).PerformClick()
                    End If
                Next
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Me._timer.Stop()
        Me._timer.Dispose()
    End Sub

End Class

''' <summary>
''' The stand-in security with the levels a test sets and, when it sets them, the rights.
''' </summary>
Public Class LevelSecurity
    Implements ISecurityService

    Private ReadOnly _settings As New TALMEBEX.SecurityController.Services.SecurityService()
    Public ViewLevel As Level
    Public UpdateLevel As Level
    Public Access As IUnitAccess

    Public Function GetUnitPermission(ByVal viewName As String, Optional ByVal LAID As Guid? = Nothing) As IUnitAccess Implements ISecurityService.GetUnitPermission
        Return If(Me.Access, Me._settings.GetUnitPermission(viewName, LAID))
    End Function

    Public Function GetViewPermissionLevel(ByVal unitName As String) As Level Implements ISecurityService.GetViewPermissionLevel
        Return Me.ViewLevel
    End Function

    Public Function GetUpdatePermissionLevel(ByVal unitName As String) As Level Implements ISecurityService.GetUpdatePermissionLevel
        Return Me.UpdateLevel
    End Function
End Class
