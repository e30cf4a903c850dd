Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Answers the message boxes and dialogs that a job opens on the test's thread. A WinForms timer, which
''' ticks inside the dialog's own modal loop, finds each open dialog: for a message box it
''' clicks the button whose text is the next of Answers (or "OK"), and records the message. A file
''' dialog gets the next of Files typed in as its file name (or is cancelled when none is left).
''' </summary>
Public Class DialogAnswerer
    Implements IDisposable

    Private WithEvents Ticker As New Timer With {.Interval = 30}
    Private ReadOnly owner As Form
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Files As New Queue(Of String)
    Public ReadOnly Answers As New Queue(Of String)

    Public Sub New(Optional owner As Form = Nothing)
        Me.owner = owner
        Ticker.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse f Is owner Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Dim field = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Messages.Add(If(field IsNot Nothing, CStr(field.GetValue(f)), f.Text))
                Dim wanted = If(Me.Answers.Count > 0, Me.Answers.Dequeue(), "OK")
                Dim button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = wanted)
                If button IsNot Nothing Then button.PerformClick() Else f.Close()
            ElseIf f.GetType().Name = "DialogForm" Then
                Dim all = AllControls(f).ToList()
                If Files.Count > 0 Then
                    all.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = Files.Dequeue()
                    all.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save" OrElse b.Text.Replace("&", "") = "Open").PerformClick()
                Else
                    all.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Cancel").PerformClick()
                End If
            End If
        Next
    End Sub

    Private Shared Iterator Function AllControls(parent As Control) As IEnumerable(Of Control)
        For Each c As Control In parent.Controls
            Yield c
            For Each child In AllControls(c)
                Yield child
            Next
        Next
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Stop()
        Ticker.Dispose()
    End Sub
End Class
