Imports Microsoft.WindowsCE.Forms

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows each player's score and the winner, then locks further rolling and undo. It passes the
    ''' best score and its player to CompareHighScores.
    ''' </summary>
    Private Sub GameOver()

        Dim HighScore As Integer
        Dim HighScoreTag As String
        Dim WinningPlayer As String
        Dim P1Score As Integer

        ' When the label reads "Total", the displayed column totals are the scores. Otherwise the
        ' weighted sum in arrTripScores(player, 0) is used. The total box must then hold a number,
        ' since CInt throws on blank or non-numeric text.
        If lblTotal.Text = "Total" Then
            P1Score = CInt(txtSTo.Text)
        Else
            P1Score = arrTripScores(1, 0)
        End If

        HighScoreTag = P1Name & " = " & CStr(P1Score)

        ' Defaults to player 1, so a one-player game reports player 1's score and name to the
        ' high-score check.
        HighScore = P1Score
        WinningPlayer = P1Name

        If intPlayers = 2 Then
            Dim P2Score As Integer
            If lblTotal.Text = "Total" Then
                ' In this mode player 2's score is read from the second column's total box.
                P2Score = CInt(txtDBTo.Text)
            Else
                P2Score = arrTripScores(2, 0)
            End If
            HighScoreTag &= vbCrLf & P2Name & " = " & CStr(P2Score)
            If P1Score > P2Score Then
                HighScoreTag &= vbCrLf & P1Name & " WINS!!"
                HighScore = P1Score
                WinningPlayer = P1Name
            ElseIf P2Score > P1Score Then
                HighScoreTag &= vbCrLf & P2Name & " WINS!!"
                HighScore = P2Score
                WinningPlayer = P2Name
            Else
                ' On a tie HighScore and WinningPlayer keep their player 1 values.
                HighScoreTag &= vbCrLf & "TIE!"
            End If
        End If
        MsgBox(HighScoreTag, MsgBoxStyle.Exclamation, "Game Over")
        intRollCount = 3
        btnRoll.Enabled = False
        mnuUndo.Enabled = False

        ' Runs only after the message box is dismissed, since MsgBox blocks until then.
        Call CompareHighScores(HighScore, WinningPlayer)

    End Sub

    ''' <summary>
    ''' Returns the values of every TextBox sharing the clicked box's parent, in the parent's
    ''' Controls order, with blank boxes counted as 0. The array has 16 slots (0 to 15), so the
    ''' parent may contain at most 16 text boxes. Non-numeric text makes CInt throw.
    ''' </summary>
    Private Function FillBoxScore(ByVal TextBoxName As Control) As Array
        '******************************************
        '* fill scores up to clicked box in array *
        '******************************************
        Dim ctrlobj As Control
        Dim arrFilledScores(15) As Integer
        Dim intCount As Integer

        intCount = 0
        For Each ctrlobj In TextBoxName.Parent.Controls
            ' This is an exact type test, so controls derived from TextBox are not counted.
            If ctrlobj.GetType Is GetType(System.Windows.Forms.TextBox) Then
                If ctrlobj.Text = "" Then
                    arrFilledScores(intCount) = 0
                Else
                    arrFilledScores(intCount) = CInt(ctrlobj.Text)
                End If
                intCount += 1
            End If
        Next ctrlobj

        Return arrFilledScores

    End Function
    Private Function GetDieNumber() As Integer
        ' Rnd returns a value in [0, 1), so the result is always 1 to 6. For example, 0.99 * 6 + 1
        ' = 6.94, which Int truncates to 6.
        Return CInt(Int((Rnd() * 6) + 1))
    End Function

    ''' <summary>
    ''' Stores the weighted score for one column of the player whose sheet the row is, and recomputes
    ''' that player's combined total kept in index 0.
    ''' </summary>
    Private Sub SetTripScores(ByVal ColTot As Integer, ByVal Col As Integer)
        Dim CountColumnFill As Integer
        Dim PlayerTripScoreCount As Integer = 1
        Dim intTripScore As Integer

        'move column up if YZEE box and tripyzee column is filled
        If Col > 3 Then
            ' Rows 4 to 6 are player 2's sheets and map onto 1 to 3, so both players' rows of a
            ' column share the same weight.
            Col -= 3
            PlayerTripScoreCount = 2
        End If

        ' The column number is the weight. A column total of 100 gives 100 in column 1, 200 in
        ' column 2 and 300 in column 3.
        intTripScore = (Col * ColTot)
        'fill the sheet's player in Trip Scores Array
        arrTripScores(PlayerTripScoreCount, Col) = intTripScore
        ' Index 0 is cleared and rebuilt from columns 1 to 3 on each call, so scoring the same
        ' column again replaces its share rather than adding to it.
        arrTripScores(PlayerTripScoreCount, 0) = 0
        'total the player's tripscores
        For CountColumnFill = 1 To 3
            arrTripScores(PlayerTripScoreCount, 0) += arrTripScores(PlayerTripScoreCount, CountColumnFill)
        Next CountColumnFill

    End Sub
    ''' <summary>
    ''' Blinks the box six times at 300 ms each, about 1.8 seconds on the UI thread. Three
    ''' fill/original pairs end on the original color, so callers set the final fill color
    ''' afterwards.
    ''' </summary>
    Private Sub AnimateBoxScore(ByVal txtbox As System.Windows.Forms.TextBox, ByVal fillcolor As System.Drawing.Color)
        Dim originalcolor As System.Drawing.Color
        Dim controlstate As Boolean
        Dim blinkcount As Integer

        ' Focus moves off the box before the early exit, so this happens in one-player games too,
        ' where no blink is shown.
        TextBox1.Focus()
        ' The roll is used up by this score, so a box tapped during the blink takes nothing.
        intRollCount = 0
        If intPlayers = 1 Then Exit Sub
        'store current backcolor
        controlstate = False
        originalcolor = txtbox.BackColor
        For blinkcount = 1 To 6
            If controlstate Then
                txtbox.BackColor = originalcolor
                controlstate = False
            Else
                txtbox.BackColor = fillcolor
                controlstate = True
            End If
            ' DoEvents lets the color change paint before Sleep blocks. It also dispatches any
            ' other pending input during the blink, and a tapped box then finds no roll to score.
            Application.DoEvents()
            System.Threading.Thread.Sleep(300)
        Next
    End Sub

    ''' <summary>
    ''' Scores box 1 of the first column. In the upper boxes the slot index is one less than the
    ''' DiceTotal argument, and slot 6 holds the bonus shown in txtSB.
    ''' </summary>
    Private Sub txtS1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtS1.GotFocus
        Dim intArrayStart As Integer
        Dim intHolder(15) As Integer
        Dim intCount As Integer

        'if box is blank , then get score..otherwise, leave focus there
        If txtS1.Text = "" And intRollCount > 0 Then
            ' Row 1 is the first column and row 4 its alternate row, chosen when intPlayerTurn *
            ' TripPanels equals 6.
            intArrayStart = 1
            'if player turn is a multiple of the number from trip panels constant, then use other player column
            If (intPlayerTurn * TripPanels) = 6 Then
                intArrayStart = 4
            End If
            ' The snapshot must be taken before the slot is overwritten, so it holds the values
            ' from before this score.
            arrPrevious = GetCurrentValues(arrScores)
            arrScores(intArrayStart, 0) = DiceTotal(1, False)
            txtS1.Text = CStr(arrScores(intArrayStart, 0))
            'get both column totals
            For intCount = 0 To 15
                ' ColumnTotal and ColumnTopTotal take a one-dimensional array, so the row is
                ' copied out first.
                intHolder(intCount) = arrScores(intArrayStart, intCount)
            Next intCount
            txtSTo.Text = CStr(ColumnTotal(intHolder))
            txtSB.Text = CStr(intHolder(6))
            lblSTT.Text = CStr(ColumnTopTotal(intHolder))
            ' The total is read back from the text just set, so the weighted score matches what is
            ' displayed.
            Call SetTripScores(CType(txtSTo.Text, Integer), intArrayStart)
            ' The fill color is derived from the box's current color before that color changes.
            ' After the blink the box keeps the fill color as its filled marker.
            AnimateBoxScore(txtS1, TextBoxFillColor(txtS1.BackColor))
            txtS1.BackColor = TextBoxFillColor(txtS1.BackColor)
            ' The dice are reset only after DiceTotal has read them.
            Call ResetDice()
        Else
            ' Focus goes to the roll button, so tapping a filled box, or any box before rolling,
            ' changes nothing.
            btnRoll.Focus()
        End If

    End Sub

    Private Sub txtS2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtS2.GotFocus
        Dim intArrayStart As Integer
        Dim intHolder(15) As Integer
        Dim intCount As Integer

        'if box is blank , then get score..otherwise, leave focus there
        If txtS2.Text = "" And intRollCount > 0 Then
            intArrayStart = 1
            'if player turn is a multiple of the number from trip panels constant, then use other player column
            If (intPlayerTurn * TripPanels) = 6 Then
                intArrayStart = 4
            End If
            arrPrevious = GetCurrentValues(arrScores)
            ' Box 2 writes slot 1 and passes 2 to DiceTotal, keeping the one-higher argument of
            ' the upper boxes.
            arrScores(intArrayStart, 1) = DiceTotal(2, False)
            txtS2.Text = CStr(arrScores(intArrayStart, 1))
            'get both column totals
            For intCount = 0 To 15
                intHolder(intCount) = arrScores(intArrayStart, intCount)
            Next intCount
            txtSTo.Text = CStr(ColumnTotal(intHolder))
            txtSB.Text = CStr(intHolder(6))
            lblSTT.Text = CStr(ColumnTopTotal(intHolder))
            Call SetTripScores(CType(txtSTo.Text, Integer), intArrayStart)
            AnimateBoxScore(txtS2, TextBoxFillColor(txtS2.BackColor))
            txtS2.BackColor = TextBoxFillColor(txtS2.BackColor)
            Call ResetDice()
        Else
            btnRoll.Focus()
        End If

    End Sub

    Private Sub txtS3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtS3.GotFocus
        Dim intArrayStart As Integer
        Dim intHolder(15) As Integer
        Dim intCount As Integer

        'if box is blank , then get score..otherwise, leave focus there
        If txtS3.Text = "" And intRollCount > 0 Then
            intArrayStart = 1
            'if player turn is a multiple of the number from trip panels constant, then use other player column
            If (intPlayerTurn * TripPanels) = 6 Then
                intArrayStart = 4
            End If
            arrPrevious = GetCurrentValues(arrScores)
            arrScores(intArrayStart, 2) = DiceTotal(3, False)
            txtS3.Text = CStr(arrScores(intArrayStart, 2))
            'get both column totals
            For intCount = 0 To 15
                intHolder(intCount) = arrScores(intArrayStart, intCount)
            Next intCount
            txtSTo.Text = CStr(ColumnTotal(intHolder))
            txtSB.Text = CStr(intHolder(6))
            lblSTT.Text = CStr(ColumnTopTotal(intHolder))
            Call SetTripScores(CType(txtSTo.Text, Integer), intArrayStart)
            AnimateBoxScore(txtS3, TextBoxFillColor(txtS3.BackColor))
            txtS3.BackColor = TextBoxFillColor(txtS3.BackColor)
            Call ResetDice()
        Else
            btnRoll.Focus()
        End If

    End Sub

    Private Sub txtS4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtS4.GotFocus
        Dim intArrayStart As Integer
        Dim intHolder(15) As Integer
        Dim intCount As Integer

        'if box is blank , then get score..otherwise, leave focus there
        If txtS4.Text = "" And intRollCount > 0 Then
            intArrayStart = 1
            'if player turn is a multiple of the number from trip panels constant, then use other player column
            If (intPlayerTurn * TripPanels) = 6 Then
                intArrayStart = 4
            End If
            arrPrevious = GetCurrentValues(arrScores)
            arrScores(intArrayStart, 3) = DiceTotal(4, False)
            txtS4.Text = CStr(arrScores(intArrayStart, 3))
            'get both column totals
            For intCount = 0 To 15
                intHolder(intCount) = arrScores(intArrayStart, intCount)
            Next intCount
            txtSTo.Text = CStr(ColumnTotal(intHolder))
            txtSB.Text = CStr(intHolder(6))
            lblSTT.Text = CStr(ColumnTopTotal(intHolder))
            Call SetTripScores(CType(txtSTo.Text, Integer), intArrayStart)
            AnimateBoxScore(txtS4, TextBoxFillColor(txtS4.BackColor))
            txtS4.BackColor = TextBoxFillColor(txtS4.BackColor)
            Call ResetDice()
        Else
            btnRoll.Focus()
        End If

    End Sub

    Private Sub txtS5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtS5.GotFocus
        Dim intArrayStart As Integer
        Dim intHolder(15) As Integer
        Dim intCount As Integer

        'if box is blank , then get score..otherwise, leave focus there
        If txtS5.Text = "" And intRollCount > 0 Then
            intArrayStart = 1
            'if player turn is a multiple of the number from trip panels constant, then use other player column
            If (intPlayerTurn * TripPanels) = 6 Then
                intArrayStart = 4
            End If
            arrPrevious = GetCurrentValues(arrScores)
            arrScores(intArrayStart, 4) = DiceTotal(5, False)
            txtS5.Text = CStr(arrScores(intArrayStart, 4))
            'get both column totals
            For intCount = 0 To 15
                intHolder(intCount) = arrScores(intArrayStart, intCount)
            Next intCount
            txtSTo.Text = CStr(ColumnTotal(intHolder))
            txtSB.Text = CStr(intHolder(6))
            lblSTT.Text = CStr(ColumnTopTotal(intHolder))
            Call SetTripScores(CType(txtSTo.Text, Integer), intArrayStart)
            AnimateBoxScore(txtS5, TextBoxFillColor(txtS5.BackColor))
            txtS5.BackColor = TextBoxFillColor(txtS5.BackColor)
            Call ResetDice()
        Else
            btnRoll.Focus()
        End If

    End Sub

    Private Sub txtS6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtS6.GotFocus
        Dim intArrayStart As Integer
        Dim intHolder(15) As Integer
        Dim intCount As Integer

        'if box is blank , then get score..otherwise, leave focus there
        If txtS6.Text = "" And intRollCount > 0 Then
            intArrayStart = 1
            'if player turn is a multiple of the number from trip panels constant, then use other player column
            If (intPlayerTurn * TripPanels) = 6 Then
                intArrayStart = 4
            End If
            arrPrevious = GetCurrentValues(arrScores)
            arrScores(intArrayStart, 5) = DiceTotal(6, False)
            txtS6.Text = CStr(arrScores(intArrayStart, 5))
            'get both column totals
            For intCount = 0 To 15
                intHolder(intCount) = arrScores(intArrayStart, intCount)
            Next intCount
            txtSTo.Text = CStr(ColumnTotal(intHolder))
            txtSB.Text = CStr(intHolder(6))
            lblSTT.Text = CStr(ColumnTopTotal(intHolder))
            Call SetTripScores(CType(txtSTo.Text, Integer), intArrayStart)
            AnimateBoxScore(txtS6, TextBoxFillColor(txtS6.BackColor))
            txtS6.BackColor = TextBoxFillColor(txtS6.BackColor)
            Call ResetDice()
        Else
            btnRoll.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Lower-section boxes start at slot 7, past the bonus slot. They refresh only the column
    ''' total, not txtSB or lblSTT.
    ''' </summary>
    Private Sub txtS3K_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtS3K.GotFocus
        Dim intArrayStart As Integer
        Dim intHolder(15) As Integer
        Dim intCount As Integer

        'if box is blank , then get score..otherwise, leave focus there
        If txtS3K.Text = "" And intRollCount > 0 Then
            intArrayStart = 1
            'if player turn is a multiple of the number from trip panels constant, then use other player column
            If (intPlayerTurn * TripPanels) = 6 Then
                intArrayStart = 4
            End If
            arrPrevious = GetCurrentValues(arrScores)
            ' Here the DiceTotal argument equals the slot index, unlike the upper boxes where it
            ' is one higher.
            arrScores(intArrayStart, 7) = DiceTotal(7, False)
            txtS3K.Text = CStr(arrScores(intArrayStart, 7))
            'get both column totals
            For intCount = 0 To 15
                intHolder(intCount) = arrScores(intArrayStart, intCount)
            Next intCount
            txtSTo.Text = CStr(ColumnTotal(intHolder))
            ' The weighted score is recomputed for the lower boxes as well, so the combined total
            ' stays current after every fill.
            Call SetTripScores(CType(txtSTo.Text, Integer), intArrayStart)
            AnimateBoxScore(txtS3K, TextBoxFillColor(txtS3K.BackColor))
            txtS3K.BackColor = TextBoxFillColor(txtS3K.BackColor)
            Call ResetDice()
        Else
            btnRoll.Focus()
        End If

    End Sub

    Private Sub txtS4K_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtS4K.GotFocus
        Dim intArrayStart As Integer
        Dim intHolder(15) As Integer
        Dim intCount As Integer

        'if box is blank , then get score..otherwise, leave focus there
        If txtS4K.Text = "" And intRollCount > 0 Then
            intArrayStart = 1
            'if player turn is a multiple of the number from trip panels constant, then use other player column
            If (intPlayerTurn * TripPanels) = 6 Then
                intArrayStart = 4
            End If
            arrPrevious = GetCurrentValues(arrScores)
            arrScores(intArrayStart, 8) = DiceTotal(8, False)
            txtS4K.Text = CStr(arrScores(intArrayStart, 8))
            'get both column totals
            For intCount = 0 To 15
                intHolder(intCount) = arrScores(intArrayStart, intCount)
            Next intCount
            txtSTo.Text = CStr(ColumnTotal(intHolder))
            Call SetTripScores(CType(txtSTo.Text, Integer), intArrayStart)
            AnimateBoxScore(txtS4K, TextBoxFillColor(txtS4K.BackColor))
            txtS4K.BackColor = TextBoxFillColor(txtS4K.BackColor)
            Call ResetDice()
        Else
            btnRoll.Focus()
        End If

    End Sub

    Private Sub txtSFH_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSFH.GotFocus
        Dim intArrayStart As Integer
        Dim intHolder(15) As Integer
        Dim intCount As Integer

        'if box is blank , then get score..otherwise, leave focus there
        If txtSFH.Text = "" And intRollCount > 0 Then
            intArrayStart = 1
            'if player turn is a multiple of the number from trip panels constant, then use other player column
            If (intPlayerTurn * TripPanels) = 6 Then
                intArrayStart = 4
            End If
            arrPrevious = GetCurrentValues(arrScores)
            arrScores(intArrayStart, 9) = DiceTotal(9, False)
            txtSFH.Text = CStr(arrScores(intArrayStart, 9))
            'get both column totals
            For intCount = 0 To 15
                intHolder(intCount) = arrScores(intArrayStart, intCount)
            Next intCount
            txtSTo.Text = CStr(ColumnTotal(intHolder))
            Call SetTripScores(CType(txtSTo.Text, Integer), intArrayStart)
            AnimateBoxScore(txtSFH, TextBoxFillColor(txtSFH.BackColor))
            txtSFH.BackColor = TextBoxFillColor(txtSFH.BackColor)
            Call ResetDice()
        Else
            btnRoll.Focus()
        End If

    End Sub

    Private Sub txtSSS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSSS.GotFocus
        Dim intArrayStart As Integer
        Dim intHolder(15) As Integer
        Dim intCount As Integer

        'if box is blank , then get score..otherwise, leave focus there
        If txtSSS.Text = "" And intRollCount > 0 Then
            intArrayStart = 1
            'if player turn is a multiple of the number from trip panels constant, then use other player column
            If (intPlayerTurn * TripPanels) = 6 Then
                intArrayStart = 4
            End If
            arrPrevious = GetCurrentValues(arrScores)
            arrScores(intArrayStart, 10) = DiceTotal(10, False)
            txtSSS.Text = CStr(arrScores(intArrayStart, 10))
            'get both column totals
            For intCount = 0 To 15
                intHolder(intCount) = arrScores(intArrayStart, intCount)
            Next intCount
            txtSTo.Text = CStr(ColumnTotal(intHolder))
            Call SetTripScores(CType(txtSTo.Text, Integer), intArrayStart)
            AnimateBoxScore(txtSSS, TextBoxFillColor(txtSSS.BackColor))
            txtSSS.BackColor = TextBoxFillColor(txtSSS.BackColor)
            Call ResetDice()
        Else
            btnRoll.Focus()
        End If

    End Sub

    Private Sub txtSLS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSLS.GotFocus
        Dim intArrayStart As Integer
        Dim intHolder(15) As Integer
        Dim intCount As Integer

        'if box is blank , then get score..otherwise, leave focus there
        If txtSLS.Text = "" And intRollCount > 0 Then
            intArrayStart = 1
            'if player turn is a multiple of the number from trip panels constant, then use other player column
            If (intPlayerTurn * TripPanels) = 6 Then
                intArrayStart = 4
            End If
            arrPrevious = GetCurrentValues(arrScores)
            arrScores(intArrayStart, 11) = DiceTotal(11, False)
            txtSLS.Text = CStr(arrScores(intArrayStart, 11))
            'get both column totals
            For intCount = 0 To 15
                intHolder(intCount) = arrScores(intArrayStart, intCount)
            Next intCount
            txtSTo.Text = CStr(ColumnTotal(intHolder))
            Call SetTripScores(CType(txtSTo.Text, Integer), intArrayStart)
            AnimateBoxScore(txtSLS, TextBoxFillColor(txtSLS.BackColor))
            txtSLS.BackColor = TextBoxFillColor(txtSLS.BackColor)
            Call ResetDice()
        Else
            btnRoll.Focus()
        End If

    End Sub

    Private Sub txtSYZ_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSYZ.GotFocus
        Dim intArrayStart As Integer
        Dim intHolder(15) As Integer
        Dim intCount As Integer

        'if box is blank , then get score..otherwise, leave focus there
        If txtSYZ.Text = "" And intRollCount > 0 Then
            intArrayStart = 1
            'if player turn is a multiple of the number from trip panels constant, then use other player column
            If (intPlayerTurn * TripPanels) = 6 Then
                intArrayStart = 4
            End If
            arrPrevious = GetCurrentValues(arrScores)
            arrScores(intArrayStart, 12) = DiceTotal(12, False)
            txtSYZ.Text = CStr(arrScores(intArrayStart, 12))
            'get both column totals
            For intCount = 0 To 15
                intHolder(intCount) = arrScores(intArrayStart, intCount)
            Next intCount
            txtSTo.Text = CStr(ColumnTotal(intHolder))
            Call SetTripScores(CType(txtSTo.Text, Integer), intArrayStart)
            AnimateBoxScore(txtSYZ, TextBoxFillColor(txtSYZ.BackColor))
            txtSYZ.BackColor = TextBoxFillColor(txtSYZ.BackColor)
            Call ResetDice()
        Else
            btnRoll.Focus()
        End If

    End Sub

    Private Sub txtSCH_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSCH.GotFocus
        Dim intArrayStart As Integer
        Dim intHolder(15) As Integer
        Dim intCount As Integer

        'if box is blank , then get score..otherwise, leave focus there
        If txtSCH.Text = "" And intRollCount > 0 Then
            intArrayStart = 1
            'if player turn is a multiple of the number from trip panels constant, then use other player column
            If (intPlayerTurn * TripPanels) = 6 Then
                intArrayStart = 4
            End If
            arrPrevious = GetCurrentValues(arrScores)
            arrScores(intArrayStart, 13) = DiceTotal(13, False)
            txtSCH.Text = CStr(arrScores(intArrayStart, 13))
            'get both column totals
            For intCount = 0 To 15
                intHolder(intCount) = arrScores(intArrayStart, intCount)
            Next intCount
            txtSTo.Text = CStr(ColumnTotal(intHolder))
            Call SetTripScores(CType(txtSTo.Text, Integer), intArrayStart)
            AnimateBoxScore(txtSCH, TextBoxFillColor(txtSCH.BackColor))
            txtSCH.BackColor = TextBoxFillColor(txtSCH.BackColor)
            Call ResetDice()
        Else
            btnRoll.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Second column: uses rows 2 and 5 instead of 1 and 4, which gives weight 2 in SetTripScores.
    ''' Its totals are shown in txtDBTo, txtDBB and lblDTT.
    ''' </summary>
    Private Sub txtDB1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDB1.GotFocus
        Dim intArrayStart As Integer
        Dim intHolder(15) As Integer
        Dim intCount As Integer

        'if box is blank , then get score..otherwise, leave focus there
        If txtDB1.Text = "" And intRollCount > 0 Then
            intArrayStart = 2
            'if player turn is a multiple of the number from trip panels constant, then use other player column
            If (intPlayerTurn * TripPanels) = 6 Then
                ' Row 5 folds back to column 2 in SetTripScores, so both rows score with the same
                ' weight.
                intArrayStart = 5
            End If
            arrPrevious = GetCurrentValues(arrScores)
            arrScores(intArrayStart, 0) = DiceTotal(1, False)
            txtDB1.Text = CStr(arrScores(intArrayStart, 0))
            'get both column totals
            For intCount = 0 To 15
                intHolder(intCount) = arrScores(intArrayStart, intCount)
            Next intCount
            txtDBTo.Text = CStr(ColumnTotal(intHolder))
            txtDBB.Text = CStr(intHolder(6))
            lblDTT.Text = CStr(ColumnTopTotal(intHolder))
            ' Passes the second column's total, which the "Total" mode of GameOver also reads as
            ' player 2's score.
            Call SetTripScores(CType(txtDBTo.Text, Integer), intArrayStart)
            AnimateBoxScore(txtDB1, TextBoxFillColor(txtDB1.BackColor))
            txtDB1.BackColor = TextBoxFillColor(txtDB1.BackColor)
            Call ResetDice()
        Else
            btnRoll.Focus()
        End If

    End Sub

    Private Sub txtDB2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDB2.GotFocus
        Dim intArrayStart As Integer
        Dim intHolder(15) As Integer
        Dim intCount As Integer

        'if box is blank , then get score..otherwise, leave focus there
        If txtDB2.Text = "" And intRollCount > 0 Then
            intArrayStart = 2
            'if player turn is a multiple of the number from trip panels constant, then use other player column
            If (intPlayerTurn * TripPanels) = 6 Then
                intArrayStart = 5
            End If
            arrPrevious = GetCurrentValues(arrScores)
            arrScores(intArrayStart, 1) = DiceTotal(2, False)
            txtDB2.Text = CStr(arrScores(intArrayStart, 1))
            'get both column totals
            For intCount = 0 To 15
                intHolder(intCount) = arrScores(intArrayStart, intCount)
            Next intCount
            txtDBTo.Text = CStr(ColumnTotal(intHolder))
            txtDBB.Text = CStr(intHolder(6))
            lblDTT.Text = CStr(ColumnTopTotal(intHolder))
            Call SetTripScores(CType(txtDBTo.Text, Integer), intArrayStart)
            AnimateBoxScore(txtDB2, TextBoxFillColor(txtDB2.BackColor))
            txtDB2.BackColor = TextBoxFillColor(txtDB2.BackColor)
            Call ResetDice()
        Else
            btnRoll.Focus()
        End If

    End Sub

    Private Sub txtDB3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDB3.GotFocus
        Dim intArrayStart As Integer
        Dim intHolder(15) As Integer
        Dim intCount As Integer

        'if box is blank , then get score..otherwise, leave focus there
        If txtDB3.Text = "" And intRollCount > 0 Then
            intArrayStart = 2
            'if player turn is a multiple of the number from trip panels constant, then use other player column
            If (intPlayerTurn * TripPanels) = 6 Then
                intArrayStart = 5
            End If
            arrPrevious = GetCurrentValues(arrScores)
            arrScores(intArrayStart, 2) = DiceTotal(3, False)
            txtDB3.Text = CStr(arrScores(intArrayStart, 2))
            'get both column totals
            For intCount = 0 To 15
                intHolder(intCount) = arrScores(intArrayStart, intCount)
            Next intCount
            txtDBTo.Text = CStr(ColumnTotal(intHolder))
            txtDBB.Text = CStr(intHolder(6))
            lblDTT.Text = CStr(ColumnTopTotal(intHolder))
            Call SetTripScores(CType(txtDBTo.Text, Integer), intArrayStart)
            AnimateBoxScore(txtDB3, TextBoxFillColor(txtDB3.BackColor))
            txtDB3.BackColor = TextBoxFillColor(txtDB3.BackColor)
            Call ResetDice()
        Else
            btnRoll.Focus()
        End If

    End Sub

End Class
