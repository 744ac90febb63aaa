Imports System.Reflection

''' <summary>
''' Answers the dialogs that the game opens while it is used: each new one is handed to the next
''' answer in turn, or closed where that answer is Nothing or none is left. Texts keeps what each one said.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly Answers As Queue(Of Action(Of Form))
    Private ReadOnly Handled As New List(Of Form)
    Private WithEvents Clock As New Timer

    Public Sub New(ByVal ParamArray Answers() As Action(Of Form))
        Me.Answers = New Queue(Of Action(Of Form))(Answers)
        Clock.Interval = 50
        Clock.Start()
    End Sub

    Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clock.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If f.Modal AndAlso f.Visible AndAlso Not Handled.Contains(f) Then
                Handled.Add(f)
                ' A message box draws its text itself and keeps it in this field.
                Dim Said As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Texts.Add(If(Said Is Nothing, f.Text, CStr(Said.GetValue(f))))
                Dim Answer As Action(Of Form) = If(Answers.Count > 0, Answers.Dequeue(), Nothing)
                If Answer Is Nothing Then f.Close() Else Answer(f)
            End If
        Next
    End Sub

    ''' <summary>A control of a dialog's designer, by its name.</summary>
    Public Shared Function Part(ByVal Dialog As Form, ByVal Name As String) As Control
        Return DirectCast(Dialog.GetType().GetProperty(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Dialog), Control)
    End Function

    ''' <summary>An answer that keeps the texts of the named parts in Found, then closes the dialog.</summary>
    Public Shared Function Reader(ByVal Found As List(Of String), ByVal ParamArray Names() As String) As Action(Of Form)
        Return Sub(f)
                   Found.AddRange(Names.Select(Function(Name) Part(f, Name).Text))
                   f.Close()
               End Sub
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Clock.Dispose()
    End Sub
End Class
