Imports System.IO
Imports System.Reflection

''' <summary>
''' Starts Form1 as Main does, beside the game's files, and reaches its private parts.
''' </summary>
Friend Class Game
    Implements IDisposable

    Public Shared ReadOnly Folder As String = Path.GetDirectoryName(GetType(tripYzee.Form1).Assembly.Location)
    Public Shared ReadOnly FirstColumn() As String = {"txtS1", "txtS2", "txtS3", "txtS4", "txtS5", "txtS6", "txtS3K", "txtS4K", "txtSFH", "txtSSS", "txtSLS", "txtSYZ", "txtSCH"}
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Public ReadOnly Form As tripYzee.Form1

    ''' <summary>Starts the game; unless KeepFiles, with none of the files it keeps.</summary>
    Public Sub New(Optional ByVal KeepFiles As Boolean = False)
        If Not KeepFiles Then Clean()
        Form = New tripYzee.Form1
        Form.Show()
        Application.DoEvents()
    End Sub

    Public Shared Sub Clean()
        For Each Name As String In New String() {"sav0", "opt", "hsco", "dice0.gif"}
            File.Delete(Path.Combine(Folder, Name))
        Next
        If Directory.Exists(Path.Combine(Folder, "skins")) Then Directory.Delete(Path.Combine(Folder, "skins"), True)
    End Sub

    Public Function [Get](ByVal Name As String) As Object
        Return GetType(tripYzee.Form1).GetField(Name, Hidden).GetValue(Form)
    End Function

    Public Sub [Set](ByVal Name As String, ByVal Value As Object)
        GetType(tripYzee.Form1).GetField(Name, Hidden).SetValue(Form, Value)
    End Sub

    Public Function [Call](ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        Return GetType(tripYzee.Form1).GetMethod(Name, Hidden).Invoke(Form, Args)
    End Function

    ''' <summary>A control or menu item of the designer's, by its name.</summary>
    Public Function Part(ByVal Name As String) As Object
        Return GetType(tripYzee.Form1).GetProperty(Name, Hidden).GetValue(Form)
    End Function

    Public Function Box(ByVal Name As String) As TextBox
        Return DirectCast(Part(Name), TextBox)
    End Function

    Public Sub Menu(ByVal Name As String)
        DirectCast(Part(Name), MenuItem).PerformClick()
        Application.DoEvents()
    End Sub

    Public ReadOnly Property Dice() As Integer()
        Get
            Return New Integer() {[Get]("intD1"), [Get]("intD2"), [Get]("intD3"), [Get]("intD4"), [Get]("intD5")}
        End Get
    End Property

    Public ReadOnly Property ImageButtons() As tripYzee.PictureButton()
        Get
            Return Form.Controls.OfType(Of tripYzee.PictureButton)().ToArray()
        End Get
    End Property

    ''' <summary>Presses a control with the mouse: down, click, up.</summary>
    Public Shared Sub Press(ByVal Target As Object)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)
        GetType(Control).GetMethod("OnMouseDown", Hidden).Invoke(Target, New Object() {e})
        GetType(Control).GetMethod("OnClick", Hidden).Invoke(Target, New Object() {EventArgs.Empty})
        GetType(Control).GetMethod("OnMouseUp", Hidden).Invoke(Target, New Object() {e})
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks the form itself, outside its controls, with the mouse's messages.</summary>
    Public Sub ClickForm(ByVal X As Integer, ByVal Y As Integer)
        Dim WndProc As MethodInfo = GetType(Form).GetMethod("WndProc", Hidden)
        For Each Msg As Integer In New Integer() {&H201, &H202}
            WndProc.Invoke(Form, New Object() {Message.Create(Form.Handle, Msg, New IntPtr(1), New IntPtr((Y << 16) Or X))})
        Next
        Application.DoEvents()
    End Sub

    Public Sub Roll()
        Press(ImageButtons.First(Function(b) b.Text = "Roll"))
    End Sub

    ''' <summary>Rolls, then sets the dice to the values given.</summary>
    Public Sub RollAs(ByVal ParamArray Values() As Integer)
        Roll()
        For i As Integer = 0 To 4
            [Set]("intD" & (i + 1), Values(i))
        Next
    End Sub

    ''' <summary>Clicks a score box: it takes the focus, as a tap does.</summary>
    Public Sub Tap(ByVal Name As String)
        Box(Name).Focus()
        Application.DoEvents()
    End Sub

    ''' <summary>Scores every box of the first column, each after a roll of the dice given.</summary>
    Public Sub PlayAll(ByVal ParamArray Values() As Integer)
        For Each Name As String In FirstColumn
            RollAs(Values)
            Tap(Name)
        Next
    End Sub

    ''' <summary>Sets players and mode as Options does, and starts a new game.</summary>
    Public Sub Setup(ByVal Players As Integer, ByVal Panels As Integer)
        [Set]("intPlayers", Players)
        [Set]("TripPanels", Panels)
        [Call]("NewGame")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub
End Class
