Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Shows Form1 as the program does, raises its controls' own events, and closes each message box as it
' opens, keeping its caption and text.
Public Class Launched
    Implements IDisposable

    Public ReadOnly Window As Form1
    Public ReadOnly Captions As New List(Of String)
    Public ReadOnly Texts As New List(Of String)
    ''' <summary>
    ''' A WinForms timer ticks only while messages are pumped. That happens inside a message box's
    ''' modal loop or in WaitFor's DoEvents, which is how open boxes get closed.
    ''' </summary>
    Private WithEvents closer As New Timer With {.Interval = 50, .Enabled = True}

    Public Sub New(Optional window As Form1 = Nothing)
        Me.Window = If(window, New Form1())
        Me.Window.Show()
    End Sub

    Private Sub closer_Tick(sender As Object, e As EventArgs) Handles closer.Tick
        ' The box is found by the private type name and field name of the WinForms implementation
        ' in use. ToArray copies the list first, because Close removes forms from OpenForms.
        For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToArray()
            Captions.Add(box.Text)
            Texts.Add(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
            box.Close()
        Next
    End Sub

    Public Sub Raise(control As Control, eventName As String)
        ' Looks up the protected On<event> method on Control, so only events Control itself
        ' defines can be raised, such as Click, MouseEnter and MouseLeave.
        GetType(Control).GetMethod("On" & eventName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    Public Sub Click(control As Control)
        Raise(control, "Click")
    End Sub

    Public Shared Function WaitFor(done As Func(Of Boolean)) As Boolean
        Dim deadline = Date.Now.AddSeconds(20)
        ' Pumps messages every 10 ms for up to 20 seconds, then returns one last check of the
        ' condition.
        While Not done() AndAlso Date.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return done()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer is stopped before the form goes, so no tick runs against a disposed window.
        closer.Dispose()
        Window.Dispose()
    End Sub
End Class
