Imports System.Collections.Generic

''' <summary>
''' Answers the message boxes that the code under test shows: keeps each one's text and closes it
''' with the next answer given, or OK when none is left. Any other form that opens meanwhile is
''' handed to OnForm. Lives while the test that made it runs.
''' </summary>
Public Class MessageBoxes
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly answers As Queue(Of DialogResult)
    Private ReadOnly answered As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
    Public OnForm As Action(Of Form)
    Private WithEvents poll As New Timer With {.Interval = 50}

    Public Sub New(ByVal ParamArray answers() As DialogResult)
        Me.answers = New Queue(Of DialogResult)(answers)
        poll.Start()
    End Sub

    Private Sub poll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles poll.Tick
        For Each box As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If box.GetType().Name = "MessageBoxForm" AndAlso answered.Add(box) Then
                Texts.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
                box.DialogResult = If(answers.Count > 0, answers.Dequeue(), DialogResult.OK)
            ElseIf OnForm IsNot Nothing AndAlso box.Visible AndAlso answered.Add(box) Then
                OnForm(box)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        poll.Dispose()
    End Sub
End Class
