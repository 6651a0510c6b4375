Imports System.IO
Imports System.Reflection

''' <summary>
''' Answers the modal windows that a call opens: each message box is recorded and closed with
''' MessageReply, each other window is handed to the next of the given replies.
''' </summary>
Friend Class ModalAnswers
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public MessageReply As DialogResult = DialogResult.OK
    Private ReadOnly replies As Queue(Of Action(Of Form))
    Private ReadOnly seen As New HashSet(Of Form)
    Private WithEvents timer As New Timer With {.Interval = 50}

    Public Sub New(ParamArray replies() As Action(Of Form))
        Me.replies = New Queue(Of Action(Of Form))(replies)
        For Each f As Form In Application.OpenForms
            seen.Add(f)
        Next
        timer.Start()
    End Sub

    Private Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse Not seen.Add(f) Then Continue For
            Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then
                Messages.Add(text.GetValue(f))
                f.DialogResult = MessageReply
            Else
                ' Posted, so that this tick ends and can answer a message box that the reply opens.
                f.BeginInvoke(replies.Dequeue(), f)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class

Friend Module Helpers

    ''' <summary>Pumps messages until the condition holds, for at most the given milliseconds.</summary>
    Public Function WaitFor(condition As Func(Of Boolean), Optional milliseconds As Integer = 5000) As Boolean
        Dim limit = Now.AddMilliseconds(milliseconds)
        While Not condition() AndAlso Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
        Return condition()
    End Function

    ''' <summary>Calls a control's protected On... method, as a click or key press would.</summary>
    Public Sub Raise(target As Control, method As String, e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    Public Sub ClickLink(link As LinkLabel)
        Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
    End Sub

    ''' <summary>Writes a board file for the driver stand-in and points K8055_BOARD at it.</summary>
    Public Function NewBoard(content As String) As String
        Dim path = IO.Path.GetTempFileName()
        File.WriteAllText(path, content.Replace(" | ", vbLf) & vbLf)
        Environment.SetEnvironmentVariable("K8055_BOARD", path)
        Return path
    End Function

    Public Function BoardValue(path As String, name As String) As Integer
        Return (From l In File.ReadAllLines(path) Let p = l.Split(" "c) Where p(0) = name Select CInt(p(1))).Single()
    End Function

    Public Sub SetBoardValue(path As String, name As String, value As Integer)
        File.WriteAllLines(path, (From l In File.ReadAllLines(path) Select If(l.StartsWith(name & " "), name & " " & value, l)).ToArray())
    End Sub
End Module
