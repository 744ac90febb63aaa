' Scores a die-score box when it gets focus. Each handler writes one cell of the two-dimensional
' arrScores array. The row depends on the box's group: txtDB boxes use row 2 and txtT boxes use
' row 3, or rows 5 and 6 when intPlayerTurn * TripPanels equals 6. The column depends on the box.
' Every handler follows the same order: copy arrScores into arrPrevious, store the DiceTotal
' result, copy the row into a 16-element array, refresh the group's total box (and for some boxes
' the column 6 box and top-total label), pass the new total to SetTripScores, recolor the box,
' then call ResetDice. A box that already has text, or focus arriving before any roll, changes
' nothing and sends focus to btnRoll instead.
Partial Public Class Form1

    Inherits System.Windows.Forms.Form

#Region "TextBox Enter Events"

    ''' <summary>
    ''' Fourth upper box of the txtDB group. DiceTotal(4, False) is stored in column 3, because
    ''' upper columns are the DiceTotal argument minus one.
    ''' </summary>
    Private Sub txtDB4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDB4.GotFocus
        ' Scoring needs two conditions: an empty box, meaning it has not been scored yet, and
        ' intRollCount above 0, meaning at least one roll has happened. With And, both sides are
        ' evaluated every time.
        If Me.txtDB4.Text = "" And intRollCount > 0 Then
            ' Row 2 of arrScores holds this group's scores unless the product test below switches
            ' to row 5.
            Dim thisScoreCard As Integer = 2
            Dim arrColumn(15) As Integer

            ' Example: intPlayerTurn 2 and TripPanels 3 give 6, so row 5 is used. intPlayerTurn 1
            ' and TripPanels 3 give 3, so row 2 stays.
            If intPlayerTurn * TripPanels = 6 Then thisScoreCard = 5

            ' The copy is taken before the new score is written, so arrPrevious holds the table as
            ' it stood before this box was filled.
            arrPrevious = GetCurrentValues(arrScores)

            ' The box text is taken from the stored array cell rather than from a second DiceTotal
            ' call, so the box and the array show the same number.
            arrScores(thisScoreCard, 3) = DiceTotal(4, False)
            Me.txtDB4.Text = CStr(arrScores(thisScoreCard, 3))

            ' Copies the whole row, indices 0 to 15, so ColumnTotal and ColumnTopTotal work on one
            ' one-dimensional column instead of the full table.
            For x As Integer = 0 To 15
                arrColumn(x) = arrScores(thisScoreCard, x)
            Next

            Me.txtDBTo.Text = CStr(ColumnTotal(arrColumn))
            ' No handler here assigns column 6. Its current value is only shown again after the
            ' row changes.
            Me.txtDBB.Text = CStr(arrColumn(6))
            Me.lblDTT.Text = CStr(ColumnTopTotal(arrColumn))

            ' The total is read back from the text just written, so SetTripScores gets the integer
            ' ColumnTotal returned, together with the row 2 or 5.
            SetTripScores(CInt(Me.txtDBTo.Text), thisScoreCard)

            ' TextBoxFillColor reads BackColor before the next line reassigns it. The animation
            ' and the assignment therefore both get the color derived from the box's original
            ' BackColor.
            AnimateBoxScore(txtDB4, TextBoxFillColor(Me.txtDB4.BackColor))
            Me.txtDB4.BackColor = TextBoxFillColor(Me.txtDB4.BackColor)
            ' Dice are reset only after the score and totals have been stored.
            ResetDice()
        Else
            ' A filled box, or a box clicked before any roll, is not scored. Focus moves to the
            ' roll button instead.
            Me.btnRoll.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as txtDB4_GotFocus, with DiceTotal(5, False) stored in column 4.
    ''' </summary>
    Private Sub txtDB5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDB5.GotFocus
        If Me.txtDB5.Text = "" And intRollCount > 0 Then
            Dim thisScoreCard As Integer = 2
            Dim arrColumn(15) As Integer

            If intPlayerTurn * TripPanels = 6 Then thisScoreCard = 5

            arrPrevious = GetCurrentValues(arrScores)

            ' Argument 5 maps to column 4: argument minus one, as for every upper box.
            arrScores(thisScoreCard, 4) = DiceTotal(5, False)
            Me.txtDB5.Text = CStr(arrScores(thisScoreCard, 4))

            For x As Integer = 0 To 15
                arrColumn(x) = arrScores(thisScoreCard, x)
            Next

            Me.txtDBTo.Text = CStr(ColumnTotal(arrColumn))
            Me.txtDBB.Text = CStr(arrColumn(6))
            Me.lblDTT.Text = CStr(ColumnTopTotal(arrColumn))
            SetTripScores(CInt(Me.txtDBTo.Text), thisScoreCard)
            AnimateBoxScore(Me.txtDB5, TextBoxFillColor(Me.txtDB5.BackColor))
            Me.txtDB5.BackColor = TextBoxFillColor(Me.txtDB5.BackColor)
            ResetDice()
        Else
            Me.btnRoll.Focus()
        End If
    End Sub

    ''' <summary>
    ''' DiceTotal(6, False) goes to column 5, the last upper column before the unwritten column 6.
    ''' </summary>
    Private Sub txtDB6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDB6.GotFocus
        If Me.txtDB6.Text = "" And intRollCount > 0 Then
            Dim thisScoreCard As Integer = 2
            Dim arrColumn(15) As Integer
            If intPlayerTurn * TripPanels = 6 Then thisScoreCard = 5

            arrPrevious = GetCurrentValues(arrScores)

            ' After this write, columns 0 through 5 of the row may all be filled, and
            ' ColumnTopTotal sums from the copied row.
            arrScores(thisScoreCard, 5) = DiceTotal(6, False)
            Me.txtDB6.Text = CStr(arrScores(thisScoreCard, 5))

            For x As Integer = 0 To 15
                arrColumn(x) = arrScores(thisScoreCard, x)
            Next

            Me.txtDBTo.Text = CStr(ColumnTotal(arrColumn))
            Me.txtDBB.Text = CStr(arrColumn(6))
            Me.lblDTT.Text = CStr(ColumnTopTotal(arrColumn))
            SetTripScores(CInt(Me.txtDBTo.Text), thisScoreCard)
            AnimateBoxScore(Me.txtDB6, TextBoxFillColor(Me.txtDB6.BackColor))
            Me.txtDB6.BackColor = TextBoxFillColor(Me.txtDB6.BackColor)
            ResetDice()
        Else
            Me.btnRoll.Focus()
        End If
    End Sub

    ''' <summary>
    ''' From here on, the DiceTotal argument equals the column index (7 here), unlike the upper
    ''' boxes, where the column is the argument minus one.
    ''' </summary>
    Private Sub txtDB3K_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDB3K.GotFocus
        If Me.txtDB3K.Text = "" And intRollCount > 0 Then
            Dim thisScoreCard As Integer = 2
            Dim arrColumn(15) As Integer
            If intPlayerTurn * TripPanels = 6 Then thisScoreCard = 5

            arrPrevious = GetCurrentValues(arrScores)

            arrScores(thisScoreCard, 7) = DiceTotal(7, False)
            Me.txtDB3K.Text = CStr(arrScores(thisScoreCard, 7))

            For x As Integer = 0 To 15
                arrColumn(x) = arrScores(thisScoreCard, x)
            Next

            ' Only txtDBTo is refreshed for this box. txtDBB and lblDTT keep their current text,
            ' and column 6 is not changed by this write.
            Me.txtDBTo.Text = CStr(ColumnTotal(arrColumn))
            SetTripScores(CInt(Me.txtDBTo.Text), thisScoreCard)
            AnimateBoxScore(Me.txtDB3K, TextBoxFillColor(Me.txtDB3K.BackColor))
            Me.txtDB3K.BackColor = TextBoxFillColor(Me.txtDB3K.BackColor)
            ResetDice()
        Else
            Me.btnRoll.Focus()
        End If
    End Sub

    ''' <summary>
    ''' DiceTotal(8, False) into column 8 of row 2 or 5, with the same txtDBTo-only refresh as
    ''' txtDB3K.
    ''' </summary>
    Private Sub txtDB4K_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDB4K.GotFocus
        If Me.txtDB4K.Text = "" And intRollCount > 0 Then
            Dim thisScoreCard As Integer = 2
            Dim arrColumn(15) As Integer
            If intPlayerTurn * TripPanels = 6 Then thisScoreCard = 5

            arrPrevious = GetCurrentValues(arrScores)

            arrScores(thisScoreCard, 8) = DiceTotal(8, False)
            Me.txtDB4K.Text = CStr(arrScores(thisScoreCard, 8))

            For x As Integer = 0 To 15
                arrColumn(x) = arrScores(thisScoreCard, x)
            Next

            Me.txtDBTo.Text = CStr(ColumnTotal(arrColumn))
            SetTripScores(CInt(Me.txtDBTo.Text), thisScoreCard)
            AnimateBoxScore(Me.txtDB4K, TextBoxFillColor(Me.txtDB4K.BackColor))
            Me.txtDB4K.BackColor = TextBoxFillColor(Me.txtDB4K.BackColor)
            ResetDice()
        Else
            Me.btnRoll.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Column 9 of row 2 or 5 takes DiceTotal(9, False), the same index as the argument.
    ''' </summary>
    Private Sub txtDBFH_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBFH.GotFocus
        If Me.txtDBFH.Text = "" And intRollCount > 0 Then
            Dim thisScoreCard As Integer = 2
            Dim arrColumn(15) As Integer
            If intPlayerTurn * TripPanels = 6 Then thisScoreCard = 5

            arrPrevious = GetCurrentValues(arrScores)

            arrScores(thisScoreCard, 9) = DiceTotal(9, False)
            Me.txtDBFH.Text = CStr(arrScores(thisScoreCard, 9))

            For x As Integer = 0 To 15
                arrColumn(x) = arrScores(thisScoreCard, x)
            Next

            ' The column total now includes column 9, and it is passed on to SetTripScores as for
            ' the other boxes.
            Me.txtDBTo.Text = CStr(ColumnTotal(arrColumn))
            SetTripScores(CInt(Me.txtDBTo.Text), thisScoreCard)

            AnimateBoxScore(Me.txtDBFH, TextBoxFillColor(Me.txtDBFH.BackColor))
            Me.txtDBFH.BackColor = TextBoxFillColor(Me.txtDBFH.BackColor)
            ResetDice()
        Else
            Me.btnRoll.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Column 10, filled from DiceTotal(10, False).
    ''' </summary>
    Private Sub txtDBSS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBSS.GotFocus
        If Me.txtDBSS.Text = "" And intRollCount > 0 Then
            Dim thisScoreCard As Integer = 2
            Dim arrColumn(15) As Integer
            If intPlayerTurn * TripPanels = 6 Then thisScoreCard = 5

            arrPrevious = GetCurrentValues(arrScores)

            arrScores(thisScoreCard, 10) = DiceTotal(10, False)
            Me.txtDBSS.Text = CStr(arrScores(thisScoreCard, 10))

            For x As Integer = 0 To 15
                arrColumn(x) = arrScores(thisScoreCard, x)
            Next

            Me.txtDBTo.Text = CStr(ColumnTotal(arrColumn))
            SetTripScores(CInt(Me.txtDBTo.Text), thisScoreCard)
            AnimateBoxScore(Me.txtDBSS, TextBoxFillColor(Me.txtDBSS.BackColor))
            Me.txtDBSS.BackColor = TextBoxFillColor(Me.txtDBSS.BackColor)
            ResetDice()
        Else
            Me.btnRoll.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Column 11, filled from DiceTotal(11, False).
    ''' </summary>
    Private Sub txtDBLS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBLS.GotFocus
        If Me.txtDBLS.Text = "" And intRollCount > 0 Then
            Dim thisScoreCard As Integer = 2
            Dim arrColumn(15) As Integer
            If intPlayerTurn * TripPanels = 6 Then thisScoreCard = 5

            arrPrevious = GetCurrentValues(arrScores)

            arrScores(thisScoreCard, 11) = DiceTotal(11, False)
            Me.txtDBLS.Text = CStr(arrScores(thisScoreCard, 11))

            For x As Integer = 0 To 15
                arrColumn(x) = arrScores(thisScoreCard, x)
            Next

            Me.txtDBTo.Text = CStr(ColumnTotal(arrColumn))
            SetTripScores(CInt(Me.txtDBTo.Text), thisScoreCard)
            AnimateBoxScore(Me.txtDBLS, TextBoxFillColor(Me.txtDBLS.BackColor))
            Me.txtDBLS.BackColor = TextBoxFillColor(Me.txtDBLS.BackColor)
            ResetDice()
        Else
            Me.btnRoll.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Column 12, filled from DiceTotal(12, False). Like the other lower boxes, it refreshes only
    ''' the txtDBTo total.
    ''' </summary>
    Private Sub txtDBYZ_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBYZ.GotFocus
        If Me.txtDBYZ.Text = "" And intRollCount > 0 Then
            Dim thisScoreCard As Integer = 2
            Dim arrColumn(15) As Integer
            If intPlayerTurn * TripPanels = 6 Then thisScoreCard = 5

            arrPrevious = GetCurrentValues(arrScores)

            arrScores(thisScoreCard, 12) = DiceTotal(12, False)
            Me.txtDBYZ.Text = CStr(arrScores(thisScoreCard, 12))

            For x As Integer = 0 To 15
                arrColumn(x) = arrScores(thisScoreCard, x)
            Next
            Me.txtDBTo.Text = CStr(ColumnTotal(arrColumn))
            SetTripScores(CInt(Me.txtDBTo.Text), thisScoreCard)
            AnimateBoxScore(Me.txtDBYZ, TextBoxFillColor(Me.txtDBYZ.BackColor))
            Me.txtDBYZ.BackColor = TextBoxFillColor(Me.txtDBYZ.BackColor)
            ResetDice()
        Else
            Me.btnRoll.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Column 13 is the highest index any handler here writes. Columns 14 and 15 are copied into
    ''' arrColumn but only read.
    ''' </summary>
    Private Sub txtDBCH_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBCH.GotFocus
        If Me.txtDBCH.Text = "" And intRollCount > 0 Then
            Dim thisScoreCard As Integer = 2
            Dim arrColumn(15) As Integer
            If intPlayerTurn * TripPanels = 6 Then thisScoreCard = 5

            arrPrevious = GetCurrentValues(arrScores)

            arrScores(thisScoreCard, 13) = DiceTotal(13, False)
            Me.txtDBCH.Text = CStr(arrScores(thisScoreCard, 13))

            For x As Integer = 0 To 15
                arrColumn(x) = arrScores(thisScoreCard, x)
            Next

            Me.txtDBTo.Text = CStr(ColumnTotal(arrColumn))
            SetTripScores(CInt(Me.txtDBTo.Text), thisScoreCard)
            AnimateBoxScore(Me.txtDBCH, TextBoxFillColor(Me.txtDBCH.BackColor))
            Me.txtDBCH.BackColor = TextBoxFillColor(Me.txtDBCH.BackColor)
            ResetDice()
        Else
            Me.btnRoll.Focus()
        End If
    End Sub

    ''' <summary>
    ''' First box of the txtT group: row 3 by default or row 6 under the same product test, with
    ''' DiceTotal(1, False) in column 0.
    ''' </summary>
    Private Sub txtT1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT1.GotFocus
        If Me.txtT1.Text = "" And intRollCount > 0 Then
            Dim thisScoreCard As Integer = 3
            Dim arrColumn(15) As Integer
            ' Mirrors the txtDB group. This group uses rows 3 and 6, that group rows 2 and 5, and
            ' each pair is three rows apart.
            If intPlayerTurn * TripPanels = 6 Then thisScoreCard = 6

            arrPrevious = GetCurrentValues(arrScores)

            arrScores(thisScoreCard, 0) = DiceTotal(1, False)
            Me.txtT1.Text = CStr(arrScores(thisScoreCard, 0))

            For x As Integer = 0 To 15
                arrColumn(x) = arrScores(thisScoreCard, x)
            Next

            ' This group's totals go to txtTTo, txtTB and lblTTT rather than to the txtDB
            ' controls.
            Me.txtTTo.Text = CStr(ColumnTotal(arrColumn))
            Me.txtTB.Text = CStr(arrColumn(6))
            Me.lblTTT.Text = CStr(ColumnTopTotal(arrColumn))

            ' SetTripScores receives the total with row 3 or 6, so the txtDB and txtT groups never
            ' pass the same row.
            SetTripScores(CInt(Me.txtTTo.Text), thisScoreCard)

            AnimateBoxScore(Me.txtT1, TextBoxFillColor(Me.txtT1.BackColor))
            Me.txtT1.BackColor = TextBoxFillColor(Me.txtT1.BackColor)
            ResetDice()
        Else
            Me.btnRoll.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Column 1 from DiceTotal(2, False), one below the argument.
    ''' </summary>
    Private Sub txtT2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT2.GotFocus
        If Me.txtT2.Text = "" And intRollCount > 0 Then
            Dim thisScoreCard As Integer = 3
            Dim arrColumn(15) As Integer
            If intPlayerTurn * TripPanels = 6 Then thisScoreCard = 6

            arrPrevious = GetCurrentValues(arrScores)

            arrScores(thisScoreCard, 1) = DiceTotal(2, False)
            Me.txtT2.Text = CStr(arrScores(thisScoreCard, 1))

            For x As Integer = 0 To 15
                arrColumn(x) = arrScores(thisScoreCard, x)
            Next

            Me.txtTTo.Text = CStr(ColumnTotal(arrColumn))
            Me.txtTB.Text = CStr(arrColumn(6))
            Me.lblTTT.Text = CStr(ColumnTopTotal(arrColumn))

            SetTripScores(CInt(Me.txtTTo.Text), thisScoreCard)

            AnimateBoxScore(Me.txtT2, TextBoxFillColor(Me.txtT2.BackColor))
            Me.txtT2.BackColor = TextBoxFillColor(Me.txtT2.BackColor)
            ResetDice()
        Else
            Me.btnRoll.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Column 2 from DiceTotal(3, False).
    ''' </summary>
    Private Sub txtT3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT3.GotFocus
        If Me.txtT3.Text = "" And intRollCount > 0 Then
            Dim thisScoreCard As Integer = 3
            Dim arrColumn(15) As Integer
            If intPlayerTurn * TripPanels = 6 Then thisScoreCard = 6

            arrPrevious = GetCurrentValues(arrScores)

            arrScores(thisScoreCard, 2) = DiceTotal(3, False)
            Me.txtT3.Text = CStr(arrScores(thisScoreCard, 2))

            For x As Integer = 0 To 15
                arrColumn(x) = arrScores(thisScoreCard, x)
            Next

            Me.txtTTo.Text = CStr(ColumnTotal(arrColumn))
            Me.txtTB.Text = CStr(arrColumn(6))
            Me.lblTTT.Text = CStr(ColumnTopTotal(arrColumn))
            SetTripScores(CInt(Me.txtTTo.Text), thisScoreCard)
            AnimateBoxScore(Me.txtT3, TextBoxFillColor(Me.txtT3.BackColor))
            Me.txtT3.BackColor = TextBoxFillColor(Me.txtT3.BackColor)
            ResetDice()
        Else
            Me.btnRoll.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Column 3 from DiceTotal(4, False), the same column txtDB4 uses in row 2 or 5.
    ''' </summary>
    Private Sub txtT4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT4.GotFocus
        If Me.txtT4.Text = "" And intRollCount > 0 Then
            Dim thisScoreCard As Integer = 3
            Dim arrColumn(15) As Integer
            If intPlayerTurn * TripPanels = 6 Then thisScoreCard = 6

            arrPrevious = GetCurrentValues(arrScores)

            arrScores(thisScoreCard, 3) = DiceTotal(4, False)
            Me.txtT4.Text = CStr(arrScores(thisScoreCard, 3))

            For x As Integer = 0 To 15
                arrColumn(x) = arrScores(thisScoreCard, x)
            Next

            Me.txtTTo.Text = CStr(ColumnTotal(arrColumn))
            Me.txtTB.Text = CStr(arrColumn(6))
            Me.lblTTT.Text = CStr(ColumnTopTotal(arrColumn))
            SetTripScores(CInt(Me.txtTTo.Text), thisScoreCard)
            AnimateBoxScore(Me.txtT4, TextBoxFillColor(Me.txtT4.BackColor))
            Me.txtT4.BackColor = TextBoxFillColor(Me.txtT4.BackColor)
            ResetDice()
        Else
            Me.btnRoll.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Column 4 from DiceTotal(5, False).
    ''' </summary>
    Private Sub txtT5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT5.GotFocus
        If Me.txtT5.Text = "" And intRollCount > 0 Then
            Dim thisScoreCard As Integer = 3
            Dim arrColumn(15) As Integer
            If intPlayerTurn * TripPanels = 6 Then thisScoreCard = 6

            arrPrevious = GetCurrentValues(arrScores)

            arrScores(thisScoreCard, 4) = DiceTotal(5, False)
            Me.txtT5.Text = CStr(arrScores(thisScoreCard, 4))

            For x As Integer = 0 To 15
                arrColumn(x) = arrScores(thisScoreCard, x)
            Next

            Me.txtTTo.Text = CStr(ColumnTotal(arrColumn))
            Me.txtTB.Text = CStr(arrColumn(6))
            Me.lblTTT.Text = CStr(ColumnTopTotal(arrColumn))
            SetTripScores(CInt(Me.txtTTo.Text), thisScoreCard)
            AnimateBoxScore(Me.txtT5, TextBoxFillColor(Me.txtT5.BackColor))
            Me.txtT5.BackColor = TextBoxFillColor(Me.txtT5.BackColor)
            ResetDice()
        Else
            Me.btnRoll.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Column 5 from DiceTotal(6, False), the last upper column of the txtT group.
    ''' </summary>
    Private Sub txtT6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT6.GotFocus
        If Me.txtT6.Text = "" And intRollCount > 0 Then
            Dim thisScoreCard As Integer = 3
            Dim arrColumn(15) As Integer
            If intPlayerTurn * TripPanels = 6 Then thisScoreCard = 6

            arrPrevious = GetCurrentValues(arrScores)

            arrScores(thisScoreCard, 5) = DiceTotal(6, False)
            Me.txtT6.Text = CStr(arrScores(thisScoreCard, 5))

            For x As Integer = 0 To 15
                arrColumn(x) = arrScores(thisScoreCard, x)
            Next

            Me.txtTTo.Text = CStr(ColumnTotal(arrColumn))
            Me.txtTB.Text = CStr(arrColumn(6))
            Me.lblTTT.Text = CStr(ColumnTopTotal(arrColumn))
            SetTripScores(CInt(Me.txtTTo.Text), thisScoreCard)
            AnimateBoxScore(Me.txtT6, TextBoxFillColor(Me.txtT6.BackColor))
            Me.txtT6.BackColor = TextBoxFillColor(Me.txtT6.BackColor)
            ResetDice()
        Else
            Me.btnRoll.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Column 7 from DiceTotal(7, False). Unlike txtDB3K, this handler also refreshes txtTB from
    ''' column 6, while lblTTT is left as it is.
    ''' </summary>
    Private Sub txtT3K_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT3K.GotFocus
        If Me.txtT3K.Text = "" And intRollCount > 0 Then
            Dim thisScoreCard As Integer = 3
            Dim arrColumn(15) As Integer
            If intPlayerTurn * TripPanels = 6 Then thisScoreCard = 6

            arrPrevious = GetCurrentValues(arrScores)

            arrScores(thisScoreCard, 7) = DiceTotal(7, False)
            Me.txtT3K.Text = CStr(arrScores(thisScoreCard, 7))

            For x As Integer = 0 To 15
                arrColumn(x) = arrScores(thisScoreCard, x)
            Next

            Me.txtTTo.Text = CStr(ColumnTotal(arrColumn))
            Me.txtTB.Text = CStr(arrColumn(6))
            SetTripScores(CInt(Me.txtTTo.Text), thisScoreCard)
            AnimateBoxScore(Me.txtT3K, TextBoxFillColor(Me.txtT3K.BackColor))
            Me.txtT3K.BackColor = TextBoxFillColor(Me.txtT3K.BackColor)
            ResetDice()
        Else
            Me.btnRoll.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Column 8 from DiceTotal(8, False) in row 3 or 6. It refreshes txtTTo and txtTB, as txtT3K
    ''' does.
    ''' </summary>
    Private Sub txtT4K_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT4K.GotFocus
        If Me.txtT4K.Text = "" And intRollCount > 0 Then
            Dim thisScoreCard As Integer = 3
            Dim arrColumn(15) As Integer
            If intPlayerTurn * TripPanels = 6 Then thisScoreCard = 6

            arrPrevious = GetCurrentValues(arrScores)

            arrScores(thisScoreCard, 8) = DiceTotal(8, False)
            Me.txtT4K.Text = CStr(arrScores(thisScoreCard, 8))

            For x As Integer = 0 To 15
                arrColumn(x) = arrScores(thisScoreCard, x)
            Next

            Me.txtTTo.Text = CStr(ColumnTotal(arrColumn))
            Me.txtTB.Text = CStr(arrColumn(6))
            SetTripScores(CInt(Me.txtTTo.Text), thisScoreCard)
            AnimateBoxScore(Me.txtT4K, TextBoxFillColor(Me.txtT4K.BackColor))
            Me.txtT4K.BackColor = TextBoxFillColor(Me.txtT4K.BackColor)
            ResetDice()
        Else
            Me.btnRoll.Focus()
        End If
    End Sub

#End Region

End Class
