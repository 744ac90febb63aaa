Imports System.Drawing
Imports System.IO
Imports Xunit

Public Class MenuTests
    ''' <summary>
    ''' Casts a named part of an open dialog to RadioButton; the cast throws InvalidCastException if
    ''' the part is another kind of control.
    ''' </summary>
    Private Shared Function Check(ByVal Dialog As Form, ByVal Name As String) As RadioButton
        Return DirectCast(Dialogs.Part(Dialog, Name), RadioButton)
    End Function

    ''' <summary>
    ''' Handler for the Options dialog that picks the rbtnTY choice and saves it. Tests pass it with
    ''' AddressOf, alongside the handlers for the dialogs that follow it.
    ''' </summary>
    Private Shared Sub ChooseTriple(ByVal Dialog As Form)
        Check(Dialog, "rbtnTY").Checked = True
        DirectCast(Dialogs.Part(Dialog, "btnSave"), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub OptionsSetNamesAndPlayersAndStartANewGame()
        ' Five readings are taken in order and checked at the end: one player and rbtnSY checked
        ' at first, txtP2N hidden until two players are chosen, btnSIP shown once txtP1N has the
        ' focus, and btnSIP hidden again after it is clicked.
        Dim Shown As New List(Of Boolean)
        Using g As New Game, d As New Dialogs(
                Sub(f)
                    Shown.Add(Check(f, "rbtn1Pl").Checked And Check(f, "rbtnSY").Checked)
                    Shown.Add(Dialogs.Part(f, "txtP2N").Visible)
                    Check(f, "rbtn2Pl").Checked = True
                    Shown.Add(Dialogs.Part(f, "txtP2N").Visible)
                    Dialogs.Part(f, "txtP1N").Focus()
                    Shown.Add(Dialogs.Part(f, "btnSIP").Visible)
                    DirectCast(Dialogs.Part(f, "btnSIP"), Button).PerformClick()
                    Shown.Add(Dialogs.Part(f, "btnSIP").Visible)
                    Dialogs.Part(f, "txtP1N").Text = "Ann"
                    Dialogs.Part(f, "txtP2N").Text = "Bob"
                    DirectCast(Dialogs.Part(f, "btnSave"), Button).PerformClick()
                End Sub,
                Sub(f) f.DialogResult = DialogResult.OK)
            g.Menu("mnuOptions")
            Assert.Equal(New Boolean() {True, False, True, True, False}, Shown.ToArray())
            ' The second recorded text is expected to be the message asking for a new game, which
            ' the second handler answers with OK.
            Assert.Equal("You must start a new game for these changes.", d.Texts(1))
            Assert.Equal(2, g.Get("intPlayers"))
            Assert.True(DirectCast(g.Part("Panel5"), Panel).Visible)
            ' A new game of two opens on player 2's turn.
            Assert.Equal("Bob", g.Form.CPName)
            Assert.Equal("Ann", g.Form.P1Name)
        End Using
    End Sub

    <Fact>
    Public Sub ModeOrPlayersChangeThatIsCancelledKeepsTheGame()
        ' The same cancelling handler answers the new-game prompt after each of the two Options
        ' changes.
        Dim Cancel As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.Cancel
        Using g As New Game, d As New Dialogs(AddressOf ChooseTriple, Cancel,
                Sub(f)
                    Check(f, "rbtn2Pl").Checked = True
                    DirectCast(Dialogs.Part(f, "btnSave"), Button).PerformClick()
                End Sub, Cancel)
            ' Two ones score 2 in the ones box, which marks the game so the test can show it
            ' survives both cancelled changes.
            g.RollAs(1, 1, 2, 3, 4)
            g.Tap("txtS1")
            g.Menu("mnuOptions")
            Assert.Equal(1, g.Get("TripPanels"))
            Assert.Equal("2", g.Box("txtS1").Text)
            g.Menu("mnuOptions")
            Assert.Equal(1, g.Get("intPlayers"))
            Assert.Equal("2", g.Box("txtS1").Text)
        End Using
    End Sub

    <Fact>
    Public Sub TwoPlayersTakeTurnsEachOnTheirOwnColumn()
        Using g As New Game
            g.Setup(2, 1)
            Assert.Equal("Player 2", g.Form.CPName)
            Assert.Equal(Color.Yellow, g.Call("SetPlayerTurnColor"))
            ' It is player 2's turn, so tapping txtS4 in the other column scores nothing; three
            ' fours go to txtDB4 instead, as 4 × 3 = 12.
            g.RollAs(4, 4, 4, 1, 2)
            g.Tap("txtS4")
            Assert.Equal("", g.Box("txtS4").Text)
            ' A box tapped while the scored one blinks takes nothing.
            g.Form.BeginInvoke(New Action(Sub() g.Box("txtDB5").Focus()))
            g.Tap("txtDB4")
            Assert.Equal("12", g.Box("txtDB4").Text)
            Assert.Equal("", g.Box("txtDB5").Text)
            Assert.Equal("Player 1", g.Form.CPName)
            Assert.Equal(Color.Red, g.Call("SetPlayerTurnColor"))
            Assert.True(DirectCast(g.Part("Panel1"), Panel).Enabled)
            Assert.False(DirectCast(g.Part("Panel5"), Panel).Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub TripleYzeeWeighsTheColumnsOneTwoAndThree()
        ' Triple Yzee weighs the S column by one, DB by two and T by three. Five fives give 25 in
        ' txtT5, so 25 × 3 = 75; 5,5,5,2,2 gives 15 fives, so 15 × 2 = 30; the grand total is 75 +
        ' 30 = 105.
        Using g As New Game, d As New Dialogs(AddressOf ChooseTriple, Sub(f) f.DialogResult = DialogResult.OK)
            g.Menu("mnuOptions")
            Assert.True(DirectCast(g.Part("Panel6"), Panel).Visible)
            Assert.True(DirectCast(g.Part("pnlTripLabels"), Panel).Visible)
            g.RollAs(5, 5, 5, 5, 5)
            g.Tap("txtT5")
            Assert.Equal("25", g.Box("txtT5").Text)
            Assert.Equal("75", DirectCast(g.Part("lblTTotal"), Label).Text)
            g.RollAs(5, 5, 5, 2, 2)
            g.Tap("txtDB5")
            Assert.Equal("30", DirectCast(g.Part("lblDBTotal"), Label).Text)
            Assert.Equal("= 105", DirectCast(g.Part("lblTripTotal"), Label).Text)
        End Using
    End Sub

    <Fact>
    Public Sub TwoPlayersInTripleYzeeKeepTheirOwnSheetsAndViewScoresShowsThem()
        Dim Table As New List(Of String)
        Using g As New Game, d As New Dialogs(Dialogs.Reader(Table, "txt11", "txt23", "txt1Total", "txt2Total"))
            g.Setup(2, 3)
            ' Each score passes the turn and shows the other player's sheet. That is why txtT6
            ' reads empty right after scoring, and reads 30 again after player 1 scores three
            ' ones. Viewed scores show 3 for player 1, and 30 × 3 = 90 for player 2.
            g.RollAs(6, 6, 6, 6, 6)
            g.Tap("txtT6")
            Assert.Equal("", g.Box("txtT6").Text)
            g.RollAs(1, 1, 1, 2, 3)
            g.Tap("txtS1")
            Assert.Equal("30", g.Box("txtT6").Text)
            Assert.Equal("", g.Box("txtS1").Text)
            g.Menu("mnuViewScores")
            Assert.Equal(New String() {"3", "90", "3", "90"}, Table)
        End Using
    End Sub

    <Fact>
    Public Sub NewGameEmptiesTheSheet()
        Using g As New Game
            g.RollAs(1, 1, 2, 3, 4)
            g.Tap("txtS1")
            ' The extra roll leaves a nonzero roll count, so the reset to 0 by mnuNew is actually
            ' tested.
            g.Roll()
            g.Menu("mnuNew")
            Assert.Equal("", g.Box("txtS1").Text)
            Assert.Equal("0", DirectCast(g.Part("lblSTo"), Label).Text)
            Assert.Equal(0, g.Get("intRollCount"))
        End Using
    End Sub

    <Fact>
    Public Sub ViewScoresShowsTheHighScoresOfBothModes()
        Dim Seen As New List(Of String)
        Using g As New Game, d As New Dialogs(Dialogs.Reader(Seen, "lblYName", "lblYScore", "lblTName", "lblTScore"))
            ' Game's constructor deleted hsco, so the file is written fresh here, before the menu
            ' reads it. The first pair is expected in the Yzee labels and the second in the Triple
            ' Yzee labels.
            File.WriteAllText(Path.Combine(Game.Folder, "hsco"), "Ann,120,Bea,300," & vbCrLf)
            g.Menu("mnuViewScores")
            Assert.Equal(New String() {"Ann", "120", "Bea", "300"}, Seen)
        End Using
    End Sub

    <Fact>
    Public Sub AboutOpensAndCloses()
        Using g As New Game, d As New Dialogs(Sub(f) DirectCast(Dialogs.Part(f, "btnClose"), Button).PerformClick())
            g.Menu("mnuAbout")
            ' Only one dialog text, "About", is expected, so closing it must not open anything
            ' else.
            Assert.Equal(New String() {"About"}, d.Texts.ToArray())
        End Using
    End Sub
End Class
