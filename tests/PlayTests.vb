Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Every Game deletes and writes files in the one shared folder, so the assembly attribute above
''' runs these tests one at a time.
''' </summary>
Public Class PlayTests
    <Fact>
    Public Sub StartShowsAnEmptySheetForThePlayerInTheBanner()
        Using g As New Game
            Assert.True(g.Form.Visible)
            Assert.Equal("Player 1", g.Form.CPName)
            Assert.All(Game.FirstColumn, Sub(Name) Assert.Equal("", g.Box(Name).Text))
            Assert.Equal("0", DirectCast(g.Part("lblSTo"), Label).Text)
            ' Two PictureButtons are expected, one blank and one reading "Roll", while the
            ' ordinary btnRoll stays hidden.
            Assert.Equal(New String() {"", "Roll"}, g.ImageButtons.Select(Function(b) b.Text).OrderBy(Function(t) t).ToArray())
            Assert.False(DirectCast(g.Part("btnRoll"), Button).Visible)
        End Using
    End Sub

    <Fact>
    Public Sub RollGivesFiveDiceUpToThreeTimesATurn()
        Using g As New Game
            g.Roll()
            Assert.Equal(1, g.Get("intRollCount"))
            Assert.All(g.Dice, Sub(Value) Assert.InRange(Value, 1, 6))
            g.Roll()
            g.Roll()
            Dim Third() As Integer = g.Dice
            ' A fourth roll in a turn changes neither the dice nor the count of 3.
            g.Roll()
            Assert.Equal(3, g.Get("intRollCount"))
            Assert.Equal(Third, g.Dice)
        End Using
    End Sub

    <Fact>
    Public Sub HeldDieKeepsItsValueButNotBeforeTheFirstRoll()
        Using g As New Game
            ' Pressing a die before any roll holds nothing: bolRollD1 stays True, so the die still
            ' rolls.
            Game.Press(g.Part("pbxD1"))
            Assert.True(g.Get("bolRollD1"))
            g.Roll()
            Dim Held As Integer = g.Dice(0)
            Game.Press(g.Part("pbxD1"))
            g.Roll()
            g.Roll()
            Assert.Equal(Held, g.Dice(0))
        End Using
    End Sub

    <Fact>
    Public Sub EmptyBoxTakesTheScoreOnlyAfterARoll()
        Using g As New Game
            g.Tap("txtS3")
            Assert.Equal("", g.Box("txtS3").Text)
            ' Three threes score 3 × 3 = 9, and scoring resets the roll count to 0. Tapping the
            ' filled box after the next roll keeps 9 and leaves the count at 1.
            g.RollAs(3, 3, 1, 3, 5)
            ' The box tapped before the roll still had the focus: the Roll button took it.
            g.Tap("txtS3")
            Assert.Equal("9", g.Box("txtS3").Text)
            Assert.Equal("9", DirectCast(g.Part("lblSTo"), Label).Text)
            Assert.Equal(0, g.Get("intRollCount"))
            g.RollAs(3, 3, 3, 3, 3)
            g.Tap("txtS3")
            Assert.Equal("9", g.Box("txtS3").Text)
            Assert.Equal(1, g.Get("intRollCount"))
        End Using
    End Sub

    <Fact>
    Public Sub ClickBesideTheBoxesScoresNothing()
        Using g As New Game
            g.RollAs(1, 2, 3, 4, 6)
            ' Sends the left-button down and up messages straight to WndProc, with the point
            ' packed as (100 << 16) Or 40.
            g.ClickForm(40, 100)
            Assert.Equal("", g.Box("txtSCH").Text)
            Assert.Equal(1, g.Get("intRollCount"))
        End Using
    End Sub

    ''' <summary>
    ''' With the False argument, DiceTotal sums all dice for three or four of a kind, e.g. 2+2+2+5+6
    ''' = 17. A full house gives 25, but five threes give 0. Small straight 30 (3-4-5-6 within
    ''' 6,4,3,5,6), large straight 40, five alike 50. Chance is the plain sum, 1+2+3+4+6 = 16, and
    ''' ones count only the ones, 1+1+1 = 3.
    ''' </summary>
    <Theory>
    <InlineData(1, "1,1,2,3,1", 3)>
    <InlineData(7, "2,2,2,5,6", 17)>
    <InlineData(7, "2,2,3,5,6", 0)>
    <InlineData(8, "4,4,1,4,4", 17)>
    <InlineData(8, "4,4,4,1,1", 0)>
    <InlineData(9, "2,3,2,3,3", 25)>
    <InlineData(9, "3,3,3,3,3", 0)>
    <InlineData(9, "3,3,3,2,1", 0)>
    <InlineData(10, "6,4,3,5,6", 30)>
    <InlineData(10, "1,2,3,5,6", 0)>
    <InlineData(11, "2,3,4,5,6", 40)>
    <InlineData(11, "1,1,3,4,6", 0)>
    <InlineData(12, "5,5,5,5,5", 50)>
    <InlineData(12, "5,5,5,5,4", 0)>
    <InlineData(13, "1,2,3,4,6", 16)>
    Public Sub DiceTotalScoresEachCategory(ByVal Category As Integer, ByVal Dice As String, ByVal Score As Integer)
        Using g As New Game
            Dim Values() As String = Dice.Split(","c)
            For i As Integer = 0 To 4
                g.Set("intD" & (i + 1), CInt(Values(i)))
            Next
            Assert.Equal(Score, g.Call("DiceTotal", Category, False))
        End Using
    End Sub

    <Theory>
    <InlineData(18, 35, 98)>
    <InlineData(17, 0, 62)>
    Public Sub UpperSectionEarnsTheBonusAt63(ByVal Sixes As Integer, ByVal Bonus As Integer, ByVal Total As Integer)
        Using g As New Game
            ' Upper boxes sum to 3+6+9+12+15 = 45. Adding 18 sixes reaches 63, so the bonus of 35
            ' gives 98; adding 17 reaches only 62, with no bonus. ColumnTotal writes the bonus
            ' into index 6 of the array it is given.
            Dim Column() As Integer = {3, 6, 9, 12, 15, Sixes, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1}
            Assert.Equal(Total, g.Call("ColumnTotal", Column))
            Assert.Equal(Bonus, Column(6))
            Assert.Equal(Total, g.Call("ColumnTopTotal", Column))
        End Using
    End Sub

    <Fact>
    Public Sub UndoTakesBackTheLastScoreOnce()
        Using g As New Game
            Dim Undo As MenuItem = DirectCast(g.Part("mnuUndo"), MenuItem)
            Assert.False(Undo.Enabled)
            g.Roll()
            ' Two rolls set the count to 2, and twos score 2 + 2 = 4. Undo must restore the box,
            ' the dice and that count, and then disable itself.
            g.RollAs(2, 2, 4, 4, 6)
            g.Tap("txtS2")
            Assert.Equal("4", g.Box("txtS2").Text)
            Assert.True(Undo.Enabled)
            g.Menu("mnuUndo")
            Assert.Equal("", g.Box("txtS2").Text)
            Assert.Equal(New Integer() {2, 2, 4, 4, 6}, g.Dice)
            Assert.Equal(2, g.Get("intRollCount"))
            Assert.False(Undo.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub FirstStartRollsWithoutAnyMessage()
        Using g As New Game, d As New Dialogs
            g.Roll()
            ' Game's constructor deleted the kept files, so this is a first start and no dialog
            ' text should be recorded.
            Assert.Empty(d.Texts)
        End Using
    End Sub
End Class
