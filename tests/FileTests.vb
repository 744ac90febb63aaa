Imports System.Drawing
Imports System.IO
Imports Xunit

''' <summary>
''' Checks that the game's files carry state from one run to the next: exiting writes a save that a
''' later Game with KeepFiles:=True resumes, bad save and options files are deleted at start, high
''' scores are kept per mode, and a chosen skin is remembered. Each run sits in its own Using block,
''' so it ends before the next run reads its files. Where dialogs open, a Dialogs instance answers
''' them in the order they appear and records what each one said.
''' </summary>
Public Class FileTests
    <Fact>
    Public Sub ExitSavesAndTheNextStartResumes()
        Using g As New Game
            g.Setup(2, 1)
            g.RollAs(4, 4, 4, 1, 2)
            g.Tap("txtDB4")
            g.RollAs(3, 3, 1, 3, 5)
            g.Tap("txtS3")
            g.RollAs(6, 5, 4, 3, 2)
            ' The game is left mid-turn, after one roll, so the resumed run must restore the turn,
            ' the roll count and the dice as well as the filled boxes.
            g.Menu("mnuExit")
        End Using
        Using g As New Game(KeepFiles:=True)
            Assert.Equal(2, g.Get("intPlayers"))
            Assert.Equal(1, g.Get("TripPanels"))
            Assert.Equal(2, g.Get("intPlayerTurn"))
            Assert.Equal(1, g.Get("intRollCount"))
            Assert.Equal(New Integer() {6, 5, 4, 3, 2}, g.Dice)
            ' Three threes in the second roll give 9, and three fours in the first roll give 12.
            Assert.Equal("9", g.Box("txtS3").Text)
            Assert.Equal("12", g.Box("txtDB4").Text)
        End Using
        ' A save file cut short in its first line is deleted, and a new game starts.
        File.WriteAllText(Path.Combine(Game.Folder, "sav0"), "2,1" & vbCrLf)
        ' A single player is expected here, because the short save file is dropped instead of
        ' being read.
        Using g As New Game(KeepFiles:=True)
            Assert.Equal(1, g.Get("intPlayers"))
            Assert.False(File.Exists(Path.Combine(Game.Folder, "sav0")))
        End Using
    End Sub

    <Fact>
    Public Sub ResumedTwoPlayerTripleYzeeShowsEachPlayersScoresInViewScores()
        Using g As New Game
            g.Setup(2, 3)
            g.RollAs(5, 1, 1, 2, 3)
            g.Tap("txtDB5")
            g.RollAs(6, 5, 4, 2, 1)
            g.Tap("txtTCH")
            Assert.Equal(2, g.Get("intPlayerTurn"))
            g.Menu("mnuExit")
        End Using
        Dim Table As New List(Of String)
        ' The Reader answers the first dialog, View Scores, by collecting player 1's three columns
        ' and total, then player 2's.
        Using g As New Game(KeepFiles:=True), d As New Dialogs(Dialogs.Reader(Table, "txt11", "txt12", "txt13", "txt1Total", "txt21", "txt22", "txt23", "txt2Total"))
            g.Menu("mnuViewScores")
            Assert.Equal(New String() {"0", "0", "54", "54", "0", "10", "0", "10"}, Table)
        End Using
    End Sub

    <Fact>
    Public Sub OptionsFileKeepsNamesAndABadOneIsDeleted()
        Game.Clean()
        ' A blank skin line followed by END is expected to load the names and fall back to
        ' DEFAULT.
        File.WriteAllText(Path.Combine(Game.Folder, "opt"), "Ann,Bob" & vbCrLf & "" & vbCrLf & "END" & vbCrLf)
        Using g As New Game(KeepFiles:=True)
            Assert.Equal("Ann", g.Form.P1Name)
            Assert.Equal("Bob", g.Form.P2Name)
            Assert.Equal("DEFAULT", g.Get("skinPath"))
        End Using
        ' With three names on the first line, the options are expected to be rejected: the default
        ' name returns and the file is gone.
        File.WriteAllText(Path.Combine(Game.Folder, "opt"), "Ann,Bob,Cy" & vbCrLf & "END" & vbCrLf)
        Using g As New Game(KeepFiles:=True)
            Assert.Equal("Player 1", g.Form.P1Name)
            Assert.False(File.Exists(Path.Combine(Game.Folder, "opt")))
        End Using
    End Sub

    <Fact>
    Public Sub FullSheetEndsTheGameAndViewScoresShowsTheNewHighScore()
        Dim Seen As New List(Of String)
        ' The two Nothing answers close the final-score and high-score messages, and the Reader
        ' answers the later View Scores dialog.
        Using g As New Game, d As New Dialogs(Nothing, Nothing, Dialogs.Reader(Seen, "lblYName", "lblYScore"))
            g.PlayAll(6, 6, 6, 6, 6)
            Dim Total As String = g.Box("txtSTo").Text
            Assert.Equal("170", Total)
            Assert.Equal(New String() {"Player 1 = 170", "NEW HIGH SCORE!" & vbCrLf & "Player 1"}, d.Texts.ToArray())
            ' Once the sheet is full, the roll count is expected to stay at 3.
            g.Roll()
            Assert.Equal(3, g.Get("intRollCount"))
            g.Menu("mnuViewScores")
            Assert.Equal(New String() {"Player 1", "170"}, Seen)
        End Using
    End Sub

    <Fact>
    Public Sub HighScoreIsKeptPerModeAndATieKeepsTheHolder()
        Using g As New Game, d As New Dialogs
            Dim Kept As String = Path.Combine(Game.Folder, "hsco")
            ' The file holds one name,score pair per mode, and the test expects the first pair to
            ' be used before Setup and the second after it.
            File.WriteAllText(Kept, "Ann,100,Bea,200," & vbCrLf)
            g.Call("CompareHighScores", 100, "Cy")
            ' A score equal to the holder's 100 leaves the file unchanged, and no message is
            ' expected.
            Assert.Equal("Ann,100,Bea,200,", File.ReadAllText(Kept).Trim())
            g.Setup(1, 3)
            g.Call("CompareHighScores", 201, "Cy")
            ' 201 beats Bea's 200 in the second pair, while Ann's pair is left alone.
            Assert.Equal(New String() {"Ann", "100", "Cy", "201"}, File.ReadAllText(Kept).Split(","c).Take(4))
            Assert.Equal(New String() {"NEW HIGH SCORE!" & vbCrLf & "Cy"}, d.Texts.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub SkinFolderIsListedChosenAndKeptAndDice0IsTheBlankDie()
        Game.Clean()
        Dim Skin As String = Path.Combine(Game.Folder, "skins", "Red")
        Directory.CreateDirectory(Skin)
        For Each Face As Integer In New Integer() {1, 2, 3, 4, 5, 6, 11, 12, 13, 14, 15, 16}
            Call New Bitmap(8, 8).Save(Path.Combine(Skin, "dice" & Face & ".gif"), Imaging.ImageFormat.Gif)
        Next
        ' The blank die is 9 pixels wide and the skin faces are 8, so image width shows which set
        ' is on screen.
        Call New Bitmap(9, 9).Save(Path.Combine(Game.Folder, "dice0.gif"), Imaging.ImageFormat.Gif)
        Dim Listed As String() = Nothing
        Using g As New Game(KeepFiles:=True), d As New Dialogs(
                Sub(f)
                    Dim List As ListBox = DirectCast(Dialogs.Part(f, "ListBox1"), ListBox)
                    Listed = List.Items.Cast(Of String)().ToArray()
                    ' Index 1 is the Red entry, after DEFAULT.
                    List.SelectedIndex = 1
                    DirectCast(Dialogs.Part(f, "btnSave"), Button).PerformClick()
                End Sub)
            ' Before the first roll, the blank die from the main folder is expected.
            Assert.Equal(9, DirectCast(g.Part("pbxD1"), PictureBox).Image.Width)
            g.Menu("mnuOptions")
            Assert.Equal(New String() {"DEFAULT", Path.DirectorySeparatorChar & "Red"}, Listed)
            g.Roll()
            Assert.Equal(8, DirectCast(g.Part("pbxD1"), PictureBox).Image.Width)
        End Using
        Using g As New Game(KeepFiles:=True), d As New Dialogs
            g.Roll()
            Assert.Equal(8, DirectCast(g.Part("pbxD1"), PictureBox).Image.Width)
            ' On the second start the remembered skin is expected to load with no dialog opening.
            Assert.Empty(d.Texts)
        End Using
    End Sub
End Class
