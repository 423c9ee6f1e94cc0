Imports System.Reflection

''' <summary>
''' Answers the windows that the program opens while a test runs: message boxes are recorded and
''' answered with Answer (or OK), other forms are recorded and handed to OnForm, or closed.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Private ReadOnly timer As New Timer With {.Interval = 50}
    Private ReadOnly seen As New HashSet(Of Form)
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Shown As New List(Of Form)
    Public Answer As DialogResult = DialogResult.Yes
    Public OnForm As Action(Of Form)
    ''' <summary>The file that an open or save dialog is answered with.</summary>
    Public FileName As String

    ''' <param name="own">the forms that the test itself opens</param>
    Public Sub New(ByVal ParamArray own() As Form)
        seen.UnionWith(Application.OpenForms.Cast(Of Form))
        seen.UnionWith(own)
        AddHandler timer.Tick, AddressOf Tick
        timer.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form).ToList
            If Not f.Visible OrElse Not seen.Add(f) Then Continue For
            If f.GetType.Name = "MessageBoxForm" Then
                Dim field = Function(name As String) f.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                Messages.Add(CStr(field("msgbox_text")))
                f.DialogResult = If(CType(field("msgbox_buttons"), MessageBoxButtons) = MessageBoxButtons.YesNo, Answer, DialogResult.OK)
            ElseIf f.GetType.Name = "DialogForm" AndAlso FileName IsNot Nothing Then
                f.Controls.OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = FileName
                f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
            Else
                Shown.Add(f)
                If OnForm IsNot Nothing Then OnForm(f) Else f.Close()
            End If
        Next
    End Sub

    ''' <summary>Runs the message loop until cond holds, for work that the program does on other threads.</summary>
    Public Shared Sub WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal seconds As Integer = 20)
        Dim until = Date.Now.AddSeconds(seconds)
        While Not cond() AndAlso Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.True(cond(), "timed out")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class
