' Draws the score pad, dice squares, roll dots and current-player banner straight onto the form
' surface, lays out the score panels, and scores the five dice held in intD1 to intD5. Form1_Load
' sets the panel colors, reads settings, sizes arrScores to TripPanels * intPlayers rows, swaps
' the roll and menu buttons for picture buttons and reloads a saved game when one reads back.
' Every paint runs FormDesign, which fills the background and then calls GoToTurn and DrawRolls so
' the banner and dots come back on top. ResetDice ends a turn by clearing the dice, moving
' intPlayerTurn on with wraparound and checking for game over. DiceTotal turns a category code
' from 1 to 13 into a score, reusing codes 1 to 6 to count matching faces.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Property P1Name() As String
        Get
            P1Name = m_p1name
        End Get
        Set(ByVal Value As String)
            m_p1name = Value
        End Set
    End Property
    Public Property P2Name() As String
        Get
            P2Name = m_p2name
        End Get
        Set(ByVal Value As String)
            m_p2name = Value
        End Set
    End Property
    ''' <summary>
    ''' CPName is overwritten by SetPlayerTurnColor each time GoToTurn runs, so a value set from
    ''' outside lasts only until the next turn change or repaint.
    ''' </summary>
    Public Property CPName() As String
        Get
            CPName = m_CPname
        End Get
        Set(ByVal Value As String)
            m_CPname = Value
        End Set
    End Property

    ''' <summary>
    ''' Because FormDesign ends with GoToTurn and DrawRolls, each paint also redraws the player
    ''' banner and roll dots, not just the pad rows.
    ''' </summary>
    Private Sub Form1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        'when window is moved or resized
        FormDesign()
    End Sub

    ''' <summary>
    ''' Draws on its own CreateGraphics surface rather than the paint event's, in a fixed order:
    ''' background, rows and labels, point labels, dice squares, then banner and roll dots.
    ''' </summary>
    Private Sub FormDesign()
        Dim formGraphic As Graphics = Me.CreateGraphics()
        Dim BorderPen As Pen
        Dim BKBrush As Brush = New SolidBrush(GameBackColor)
        Dim TopFontBrush As Brush = New SolidBrush(Color.Black)
        Dim LblBrush1 As Brush = New SolidBrush(TLColor)
        ' The darker brushes take 60 off green and blue; Color.FromArgb throws ArgumentException
        ' for a component below 0, so TLColor and BLColor need G and B of at least 60. TLColor
        ' (200,220,180) gives (200,160,120).
        Dim LblBrush2 As Brush = New SolidBrush(Color.FromArgb(TLColor.R, TLColor.G - 60, TLColor.B - 60))
        Dim LblBrush3 As Brush = New SolidBrush(Color.FromArgb(BLColor.R, BLColor.G - 60, BLColor.B - 60))
        Dim LblBrush4 As Brush = New SolidBrush(BLColor)
        Dim RowBrush As Brush
        Dim LblFont As New Font("Arial", 8, FontStyle.Regular)
        Dim TopLblFont As New Font("Arial", 6.75, FontStyle.Regular)
        Dim RowHeight, i, LblLocation As Integer

        RowHeight = 24
        BorderPen = New Pen(Color.Black)

        'erase form
        PopPadLabelArray()
        formGraphic.FillRectangle(BKBrush, 0, 0, Me.Width, Me.Height)
        pbxTitle.Image = LoadResourceImage("title.bmp")

        ' Row i is 16 px tall at y = 24 + 16i, so row 1 starts at 40, level with Panel1's top.
        ' aPadLabels(i - 1) labels it.
        For i = 1 To 16
            ' Rows 7, 8 and 16 are indented by how far the panels sit right of 88. With
            ' xPanelLocation 152 the offset is 64, so rows 7 and 8 start at x 94, row 16 at 126
            ' and the other rows at 10.
            If i = 7 Or i = 8 Then
                LblLocation = 30 + (xPanelLocation - 88)
            ElseIf i = 16 Then
                LblLocation = 62 + (xPanelLocation - 88)
            Else
                LblLocation = 10
            End If
            ' Rows 1 to 7 use TLColor, row 8 its darker shade, rows 9 to 15 BLColor and row 16 the
            ' darker BLColor.
            If i = 8 Then
                RowBrush = LblBrush2
            ElseIf i = 16 Then
                RowBrush = LblBrush3
            ElseIf i > 8 Then
                RowBrush = LblBrush4
            Else
                RowBrush = LblBrush1
            End If
            Call formGraphic.FillRectangle(RowBrush, 5, RowHeight + (16 * i), xPanelLocation, 16)

            formGraphic.DrawLine(BorderPen, 5, RowHeight + (16 * i), xPanelLocation, RowHeight + (16 * i))
            formGraphic.DrawString(aPadLabels(i - 1), LblFont, TopFontBrush, LblLocation, RowHeight + 3 + (16 * i))
            ' A second line one pixel above row 9's top border doubles the rule between the upper
            ' and lower sections.
            If i = 9 Then
                formGraphic.DrawLine(BorderPen, 5, (RowHeight - 1) + (16 * i), xPanelLocation, (RowHeight - 1) + (16 * i))
            End If
            ' Bottom edge of row 16: 24 + 16 × 16 is 280, the row is 16 tall, so its last pixel
            ' row is 295.
            formGraphic.DrawLine(BorderPen, 5, (RowHeight - 1) + 272, xPanelLocation, (RowHeight - 1) + 272)
        Next

        ' With base 168, point label i lands at 172 + 16i, putting labels 0 to 6 on rows 9 to 15
        ' (row 9 starts at 24 + 144 = 168).
        RowHeight = 168

        For i = 0 To 6 'top labels
            formGraphic.DrawString(aPointLabels(i), TopLblFont, TopFontBrush, 75 + (xPanelLocation - 88), RowHeight + 4 + (16 * i))

        Next

        ' Squares sit at x 186 and y 44, 84, 124, 164 and 204. The corner color is GameBackColor,
        ' so the rounded-off corners blend into the background.
        For i = 0 To 4
            Dim h As Integer = 40
            Dim w As Integer = 48
            ' Each square is 48 wide and 40 tall, each starting 40 px below the previous one.
            DrawDiceSquare(186, 44 + (i * h), 12, w, h, Color.White, GameBackColor)
        Next

        ' The background fill above painted over the banner and roll dots, so both are redrawn
        ' last.
        GoToTurn()
        DrawRolls(intRollCount)

        formGraphic.Dispose()
        BorderPen.Dispose()
        BKBrush.Dispose()
        TopFontBrush.Dispose()
        LblBrush1.Dispose()
        LblBrush2.Dispose()
        LblBrush3.Dispose()
        LblBrush4.Dispose()
        LblFont.Dispose()
        TopLblFont.Dispose()
    End Sub

    ''' <summary>
    ''' Draws three roll slots; how many get a red dot is taken from intRollCount.
    ''' </summary>
    Private Sub DrawRolls(ByVal RollCount As Integer)
        Dim formGraphic As Graphics = Me.CreateGraphics()
        Dim iRing As Integer
        Dim iLoc As Integer = 12
        Dim BorderPen As Pen
        Dim TextBrush As Brush = New SolidBrush(Color.White)
        Dim DotBrush As Brush = New SolidBrush(Color.Red)

        BorderPen = New Pen(Color.Black)

        ' White 14 px discs at x 190, 202 and 214, 12 px apart, so neighbouring discs overlap by 2
        ' px. The black 10 px rings sit 2 px inside them and the red 8 px dots 3 px inside.
        For iRing = 0 To 2
            Call formGraphic.FillEllipse(TextBrush, 190 + (iRing * iLoc), 248, 14, 14)
        Next

        For iRing = 0 To 2
            formGraphic.DrawEllipse(BorderPen, 192 + (iRing * iLoc), 250, 10, 10)
        Next

        ' A count of 0 leaves every slot empty; a count above 3 would put dots past the third
        ' ring.
        If intRollCount > 0 Then
            For iRing = 0 To intRollCount - 1
                formGraphic.FillEllipse(DotBrush, 193 + (iRing * iLoc), 251, 8, 8)
            Next
        End If
        formGraphic.Dispose()
        BorderPen.Dispose()
        TextBrush.Dispose()
        DotBrush.Dispose()
    End Sub
    ''' <summary>
    ''' Fills the box with BKcolor, rounds each corner with DrawFillet, then outlines the box in
    ''' Filletcolor. Each corner is passed as the box's own corner point: bottom-left is (x, y + h),
    ''' top-right is (x + w, y).
    ''' </summary>
    Private Sub DrawDiceSquare(ByVal x As Integer, ByVal y As Integer, ByVal r As Integer, ByVal w As Integer, ByVal h As Integer, ByVal BKcolor As Color, ByVal Filletcolor As Color)
        Dim formGraphic As Graphics = Me.CreateGraphics
        Dim FilletPen As Pen
        Dim BKBrush As SolidBrush
        Dim x2, y2 As Integer
        x2 = x + w
        y2 = y + h

        FilletPen = New Pen(Filletcolor)
        BKBrush = New SolidBrush(BKcolor)

        formGraphic.FillRectangle(BKBrush, x, y, w, h)
        DrawFillet("bl", x, y2, r, BKcolor, Filletcolor)
        DrawFillet("br", x2, y2, r, BKcolor, Filletcolor)
        DrawFillet("tr", x2, y, r, BKcolor, Filletcolor)
        DrawFillet("tl", x, y, r, BKcolor, Filletcolor)
        formGraphic.DrawRectangle(FilletPen, x, y, w, h)
        formGraphic.Dispose()
        FilletPen.Dispose()
        BKBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Paints an r by r square of Filletcolor into the named corner, then a 2r disc of BKcolor over
    ''' it, so only the part outside the arc keeps Filletcolor. For the top-right corner of the
    ''' first dice square (r 12, x2 234, y 44), the square is at (222,44) and the disc at (210,44),
    ''' 24 across. Corner names compare case-insensitively; any other name draws nothing.
    ''' </summary>
    Private Sub DrawFillet(ByVal Corner As String, ByVal cx As Integer, ByVal cy As Integer, ByVal r As Integer, ByVal BKcolor As Color, ByVal Filletcolor As Color)
        Dim x1, x2, y1, y2 As Integer

        If UCase(Corner) = "TL" Then
            x1 = cx
            x2 = cx
            y1 = cy
            y2 = cy
        ElseIf UCase(Corner) = "TR" Then
            x1 = cx - r
            x2 = cx - (2 * r)
            y1 = cy
            y2 = cy
        ElseIf UCase(Corner) = "BL" Then
            x1 = cx
            x2 = cx
            y1 = cy - r
            y2 = cy - (2 * r)
        ElseIf UCase(Corner) = "BR" Then
            x1 = cx - r
            x2 = cx - (2 * r)
            y1 = cy - r
            y2 = cy - (2 * r)
        Else
            Exit Sub
        End If

        Dim fletGraphic As Graphics = Me.CreateGraphics
        Dim FilletBrush As SolidBrush = New SolidBrush(Filletcolor)
        Dim EraseBrush As SolidBrush = New SolidBrush(BKcolor)
        fletGraphic.FillRectangle(FilletBrush, x1, y1, r, r)
        fletGraphic.FillEllipse(EraseBrush, x2, y2, 2 * r, 2 * r)
        fletGraphic.Dispose()
        FilletBrush.Dispose()
        EraseBrush.Dispose()
    End Sub


    ''' <summary>
    ''' Builds the 16 row labels FormDesign paints on rows 1 to 16 and the 7 point labels for rows 9
    ''' to 15. The listed form labels are hidden because their text is painted onto the form.
    ''' </summary>
    Private Sub PopPadLabelArray()
        aPadLabels = New String() {"Ones", "Twos", "Threes", "Fours", "Fives", "Sixes", "Bonus @ 63", "Upper Total", _
                          "3 of a Kind", "4 of a Kind", "FullHouse", "Sm Straight", "Lg Straight", "Yzee!", "Chance", "Total"}
        aPointLabels = New String() {"DT", "DT", "25", "30", "40", "50", "DT"}
        Label9.Visible = False
        lbl4K.Visible = False
        lblFH.Visible = False
        lblSS.Visible = False
        Label13.Visible = False
        Label14.Visible = False
        Label15.Visible = False
        lblTotal.Visible = False
    End Sub

    ''' <summary>
    ''' Lays a PictureButton over the given button with the same bounds, text and tab index, sends
    ''' its Click to btnRoll_Click and hides the original.
    ''' </summary>
    Private Sub MakeRoundButton(ByVal btn As Button)
        Dim RollBtn As New PictureButton

        ' Set the new button's parent.
        RollBtn.Parent = Me
        ' Position the new button.
        RollBtn.Bounds = New Rectangle(btn.Left, _
            btn.Top, btn.Width, btn.Height)

        ' Set some properties.
        RollBtn.ForeColor = Color.DarkRed
        RollBtn.BackgroundImage = LoadResourceImage("rollb.bmp")
        RollBtn.PressedImage = LoadResourceImage("roll.bmp")
        RollBtn.Text = btn.Text
        ' It takes the covered button's place in the tab order too, ahead of the score boxes.
        RollBtn.TabIndex = btn.TabIndex

        ' Install the event handler.
        AddHandler RollBtn.Click, AddressOf btnRoll_Click

        'hide the form button
        btn.Hide()
    End Sub
    ''' <summary>
    ''' Same overlay as MakeRoundButton, but the text is not copied and the click goes to
    ''' btnMenu_Click.
    ''' </summary>
    Private Sub MakeMenuButton(ByVal btn As Button)
        Dim MenuBtn As New PictureButton

        ' Set the new button's parent.
        MenuBtn.Parent = Me
        ' Position the new button.
        MenuBtn.Bounds = New Rectangle(btn.Left, btn.Top, btn.Width, btn.Height)
        ' Set some properties.
        MenuBtn.ForeColor = Color.White
        MenuBtn.BackgroundImage = LoadResourceImage("menub.bmp")
        MenuBtn.PressedImage = LoadResourceImage("menu.bmp")
        MenuBtn.TabIndex = btn.TabIndex
        ' Install the event handler.
        AddHandler MenuBtn.Click, AddressOf btnMenu_Click
        btn.Hide()
    End Sub

    ''' <summary>
    ''' Fills the bitmap with GameBackColor and draws a circle inset 3 px on each side with a
    ''' dark-gray outline. A 30 by 30 bitmap gets a 24 px circle at (3,3).
    ''' </summary>
    Function MakeCircleBitmap( _
        ByVal color As Color, _
        ByVal width As Integer, _
        ByVal height As Integer) _
    As Bitmap  ' Circle.

        ' Make the Bitmap.
        Dim bm As New Bitmap(width, height)
        Dim gr As Graphics = Graphics.FromImage(bm)
        gr.FillRectangle(New SolidBrush(GameBackColor), 0, 0, _
            bm.Width, bm.Height)
        gr.FillEllipse(New SolidBrush(color), _
            3, 3, bm.Width - 6, bm.Height - 6)
        gr.DrawEllipse(New Pen(Color.DarkGray), _
            3, 3, width - 6, height - 6)
        gr.Dispose()

        ' Return the result.
        Return bm
    End Function

    ''' <summary>
    ''' Fills the whole bitmap with color, then cuts GameBackColor shapes along the right side and
    ''' bottom-right, restores part of them with a color disc, and writes "MENU" in bold white at
    ''' (7,0). For a 60 by 20 bitmap the cleared strip is x 51 to 59 below y 9, the cleared disc is
    ''' centered on (60,9), the cleared square is x 42 to 50 at the bottom, and the restoring disc
    ''' is centered on (40,9).
    ''' </summary>
    Function MakeCornerBitmap( _
        ByVal color As Color, _
        ByVal width As Integer, _
        ByVal height As Integer) As Bitmap  ' Corner.

        ' Make a Bitmap.
        Dim bm As New Bitmap(width, height)
        Dim gr As Graphics = Graphics.FromImage(bm)
        gr.FillRectangle(New SolidBrush(color), 0, 0, _
            bm.Width, bm.Height)
        Dim r As Integer = 9
        Dim MenuFont As New Font("Arial", 9, FontStyle.Bold)
        gr.FillRectangle(New SolidBrush(GameBackColor), bm.Width - r, _
            r, r, bm.Height - r)
        gr.FillEllipse(New SolidBrush(GameBackColor), bm.Width - r, _
            0, 2 * r, 2 * r)
        gr.FillRectangle(New SolidBrush(GameBackColor), bm.Width - (2 * r), _
            bm.Height - r, r, r)
        gr.FillEllipse(New SolidBrush(color), bm.Width - (3 * r) - 1, _
            bm.Height - (2 * r) - 1, 2 * r, 2 * r)
        gr.DrawString("MENU", MenuFont, New SolidBrush(Color.White), 7, 0)
        gr.Dispose()

        ' Return the result.
        Return bm
    End Function

    ''' <summary>
    ''' Order matters: colors and settings come first, arrScores is sized from the settings,
    ''' FormInit fills it, then the saved game can overwrite it, and the layout and banner come
    ''' last.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Make the ScrollForm full screen.
        FullForm()

        ExtDice0 = CheckExtDice0()

        SetBoxScoreColor(txtS1, c1Color) 'set box color for texts left box
        SetBoxScoreColor(txtDB1, c2Color) 'set box color for texts left box
        SetBoxScoreColor(txtT1, C3Color) 'set box color for texts left box

        'set color for tirp pane
        pnlSTi.BackColor = Color.FromArgb(c1Color.R, c1Color.G - 60, c1Color.B - 60)
        pnlDti.BackColor = Color.FromArgb(c2Color.R, c2Color.G - 60, c2Color.B - 60)
        pnlTTi.BackColor = Color.FromArgb(C3Color.R, C3Color.G - 60, C3Color.B - 60)

        'set color for utopamt and total
        Panel8.BackColor = pnlSTi.BackColor
        Panel13.BackColor = pnlDti.BackColor
        Panel15.BackColor = pnlTTi.BackColor

        'set color for 2dn player tripzee table
        Panel10.BackColor = pnlSTi.BackColor
        Panel20.BackColor = pnlDti.BackColor
        Panel22.BackColor = pnlTTi.BackColor


        ' Matches the darker BLColor shade FormDesign uses for row 16.
        Panel17.BackColor = Color.FromArgb(BLColor.R, BLColor.G - 60, BLColor.B - 60)
        Panel23.BackColor = Color.Red
        pnlTripLabels.BackColor = GameBackColor
        pnlTripTotals.Size = New Size(pnlTripTotals.Width, 18)
        pnlTripTotals.BackColor = GameBackColor

        'set score box exampile
        pnlSBi.BackColor = TextBoxFillColor(c1Color)
        pnlDBi.BackColor = TextBoxFillColor(c2Color)
        pnlTBi.BackColor = TextBoxFillColor(C3Color)

        ' read settings file
        If SetSettings("Read") = False Then
            Call SetDefaults("Player 1", "Player 2", "")
        End If

        'set array sizing
        Panel = TripPanels * intPlayers
        ReDim arrScores(Panel, 15)
        ' FormInit ends in ResetDice, which moves the turn on and runs GoToTurn and the game-over
        ' check.
        FormInit()
        ' Hiding the form buttons repaints the form, which reads arrScores, so this follows the
        ' ReDim.
        Call MakeRoundButton(btnRoll)
        Call MakeMenuButton(btnMenu)

        ' On a successful read the scores are reset to -1 before the saved state is applied, and
        ' TripScoresInit then rebuilds each panel's total.
        If ReadSaveFile(SaveFile) Then
            SetArrayInitValues()
            SetSavedDelegates(arrSaved)
            SetPrevious(arrSaved)
            DrawRolls(intRollCount)
            TripScoresInit()
        End If
        ' Nothing can be taken back yet, whether a game was loaded or not.
        mnuUndo.Enabled = False


        ' ShowMultiPanels sets xPanelLocation, which FormDesign and SetPicDiceLocation use for
        ' positions, so it runs before the final GoToTurn.
        ShowMultiPanels()
        GoToTurn()
    End Sub
    ''' <summary>
    ''' ResetDice advances intPlayerTurn, so each call here also moves the turn on by one player.
    ''' Randomize seeds the VB random number generator.
    ''' </summary>
    Private Sub FormInit()
        SetArrayInitValues()
        ResetDice()
        Randomize()
        btnRoll.Enabled = True
    End Sub
    Private Sub FullForm()
        ' Make the ScrollForm full screen.
        Me.WindowState = FormWindowState.Maximized
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.ControlBox = False
        Me.Menu = Nothing
    End Sub
    ''' <summary>
    ''' Sums every column of each panel row, skipping the -1 that marks an unscored box, and hands
    ''' the sum to SetTripScores with the panel number. A row holding only 3 and 25, with the rest
    ''' -1, reports 28.
    ''' </summary>
    Private Sub TripScoresInit()
        Dim intCol, intPnl, intTotScore As Integer
        Dim intScoreCards(15) As Integer

        For intPnl = 1 To Panel
            intTotScore = 0
            For intCol = 0 To 15
                intScoreCards(intCol) = arrScores(intPnl, intCol)
                If intScoreCards(intCol) >= 0 Then
                    intTotScore += intScoreCards(intCol)
                End If
            Next
            SetTripScores(intTotScore, intPnl)
        Next
    End Sub
    ''' <summary>
    ''' Also sets CPName as a side effect. Any turn value other than 1 picks player 2's name and
    ''' color.
    ''' </summary>
    Private Function SetPlayerTurnColor() As Color
        If intPlayerTurn = 1 Then
            CPName = P1Name
            SetPlayerTurnColor = P1Color
        Else
            CPName = P2Name
            SetPlayerTurnColor = P2Color
        End If

    End Function

    ''' <summary>
    ''' Colors every TextBox that shares a parent with the given control. The type check is exact,
    ''' so controls derived from TextBox are skipped.
    ''' </summary>
    Private Sub SetBoxScoreColor(ByVal TextBoxName As Control, ByVal clrBack As Color)
        Dim ctlTextBox As Control

        For Each ctlTextBox In TextBoxName.Parent.Controls
            If ctlTextBox.GetType Is GetType(TextBox) Then
                ctlTextBox.BackColor = clrBack
            End If
        Next

    End Sub

    ''' <summary>
    ''' Draws three nested frame rectangles in the turn color starting at y 26 + i, then a
    ''' pill-shaped banner: a rectangle from x 15 that is 63 wide, with 18 px discs at x 6 and x 69,
    ''' so the banner spans x 6 to 87. The player name is written in black at (15,20).
    ''' </summary>
    Private Sub SetPlayerTurn(ByVal TurnColor As Color)
        'clear previous header
        Dim formGraphic As Graphics = Me.CreateGraphics()
        Dim BKBrush As Brush = New SolidBrush(TurnColor)
        Dim BkBrushNoColor As Brush = New SolidBrush(Color.Black)
        Dim FramePen As Pen
        Dim TitleFont As Font = New Font("Arial", 9, FontStyle.Bold)
        FramePen = New Pen(TurnColor)
        Dim intLeft, intBannerTop, i, intRadius As Integer
        intLeft = 6
        intBannerTop = 18
        intRadius = 9
        Dim intBannerWidth As Integer = 81
        Dim intBannerHeight As Integer = 20
        For i = 0 To 2
            formGraphic.DrawRectangle(FramePen, i, intBannerTop + intRadius - 1 + i, Me.Width - 2 * i, _
            Me.Height - (intBannerTop + intRadius) - 2 * i)
        Next
        formGraphic.FillRectangle(BKBrush, intLeft + intRadius, intBannerTop, intBannerWidth - (2 * intRadius), intBannerHeight)
        formGraphic.FillEllipse(BKBrush, intLeft, intBannerTop, 2 * intRadius, 2 * intRadius)
        formGraphic.FillEllipse(BKBrush, intLeft - (2 * intRadius) + intBannerWidth, intBannerTop, 2 * intRadius, 2 * intRadius)
        formGraphic.DrawString(CPName, TitleFont, BkBrushNoColor, intLeft + intRadius, intBannerTop + 2)
        formGraphic.Dispose()
        BKBrush.Dispose()
        BkBrushNoColor.Dispose()
        FramePen.Dispose()
        TitleFont.Dispose()
    End Sub

    ''' <summary>
    ''' With two players on a single panel set, only the current player's panel is enabled (Panel1
    ''' for player 1, Panel5 for player 2). Otherwise enabling is left as ShowMultiPanels set it.
    ''' </summary>
    Private Sub GoToTurn()
        Dim TurnClr As Color
        TurnClr = SetPlayerTurnColor()
        If intPlayers = 2 Then
            If intPlayerTurn = 2 Then
                If TripPanels = 1 Then
                    Panel1.Enabled = False
                    Panel5.Enabled = True
                End If
            Else
                If TripPanels = 1 Then
                    Panel1.Enabled = True
                    Panel5.Enabled = False
                End If

            End If
        End If
        Call PopulateForm() 'refresh labels
        SetPlayerTurn(TurnClr) 'erase current player banner and set new
    End Sub
    ''' <summary>
    ''' -1 marks a box as unscored; ColumnTotal, ColumnTopTotal and TripScoresInit all skip negative
    ''' values. Row 0 is not touched.
    ''' </summary>
    Private Sub SetArrayInitValues()
        Dim intP, i As Integer
        For intP = 1 To Panel
            For i = 0 To 15
                arrScores(intP, i) = -1
            Next
        Next

    End Sub
    ''' <summary>
    ''' Clears the rolls, zeroes and frees all five dice, and shows picture 0 on each. DoEvents lets
    ''' the picture boxes repaint before the turn changes. The turn then wraps: with 2 players 1
    ''' becomes 2 and 2 becomes 1, and with 1 player it stays at 1.
    ''' </summary>
    Private Sub ResetDice()
        'clear rolls and turn off diece
        intRollCount = 0
        DrawRolls(intRollCount)

        btnRoll.Enabled = True


        'clear intD1, intD 2 intD3 intD4 intD5 set to 0
        intD1 = 0
        intD2 = 0
        intD3 = 0
        intD4 = 0
        intD5 = 0
        bolRollD1 = True
        bolRollD2 = True
        bolRollD3 = True
        bolRollD4 = True
        bolRollD5 = True
        'set labels to 0
        pbxD1.Image = GetPicture(0)
        pbxD2.Image = GetPicture(0)
        pbxD3.Image = GetPicture(0)
        pbxD4.Image = GetPicture(0)
        pbxD5.Image = GetPicture(0)
        Application.DoEvents()
        btnRoll.Focus()

        'increment turn
        intPlayerTurn = intPlayerTurn + 1
        If intPlayerTurn > intPlayers Then intPlayerTurn = 1
        Call GoToTurn()
        ' With three panel sets, the game ends only when CheckCompleted says all three columns are
        ' done; otherwise only txtS1's column is checked.
        If TripPanels = 3 Then
            If CheckCompleted() Then
                Call GameOver()
            End If
        Else
            If Not CheckEmptyFormValues(txtS1) Then
                Call GameOver()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns True only when CheckEmptyFormValues is False for txtS1, txtDB1 and txtT1 alike.
    ''' </summary>
    Private Function CheckCompleted() As Boolean
        'check if last tripzee was scored
        If CheckEmptyFormValues(txtS1) Then
            CheckCompleted = False
        ElseIf CheckEmptyFormValues(txtDB1) Then
            CheckCompleted = False
        ElseIf CheckEmptyFormValues(txtT1) Then
            CheckCompleted = False
        Else
            CheckCompleted = True
        End If
    End Function

    ''' <summary>
    ''' TripPanels &gt; 1 is tested before the player count, so a multi-panel game always gets the
    ''' 88 layout with both panels shown. Two players on one panel set get 120, and a single player
    ''' gets 152. Panel5 always sits 32 px right of Panel1, and y 40 lines Panel1 up with pad row 1.
    ''' </summary>
    Private Sub ShowMultiPanels()
        If intPlayers > 1 Then
            Panel5.Visible = True
        Else
            Panel5.Visible = False
        End If
        If TripPanels > 1 Then
            Panel1.Enabled = True
            Panel5.Enabled = True
            Panel5.Visible = True
            Panel6.Visible = True
            xPanelLocation = 88
            Panel1.Location = New Point(xPanelLocation, 40)
            Panel5.Location = New Point(xPanelLocation + 32, 40)
            pnlTripTotals.Visible = True
            pnlTripLabels.Visible = True
            lblTotal.Text = "SubTotal"

        ElseIf TripPanels = 1 And intPlayers > 1 Then
            Panel6.Visible = False
            xPanelLocation = 120
            Panel1.Location = New Point(xPanelLocation, 40)
            Panel5.Location = New Point(xPanelLocation + 32, 40)
            pnlTripTotals.Visible = False
            pnlTripLabels.Visible = False
            lblTotal.Text = "Total"


        Else
            Panel1.Enabled = True
            Panel5.Visible = False
            Panel6.Visible = False
            xPanelLocation = 152
            Panel1.Location = New Point(xPanelLocation, 40)
            pnlTripTotals.Visible = False
            pnlTripLabels.Visible = False
            lblTotal.Text = "Total"

        End If


        Call SetPicDiceLocation(xPanelLocation)
    End Sub

    ''' <summary>
    ''' Puts the six picture boxes 16 px left of the panels on pad rows 1 to 6. With xloc 152 they
    ''' sit at x 136 and y 40 to 120.
    ''' </summary>
    Private Sub SetPicDiceLocation(ByVal xloc As Integer)
        'shift all 5 picture dices to the right
        PictureBox1.Location = New Point(72 + (xloc - 88), 40)
        PictureBox2.Location = New Point(72 + (xloc - 88), 56)
        PictureBox3.Location = New Point(72 + (xloc - 88), 72)
        PictureBox4.Location = New Point(72 + (xloc - 88), 88)
        PictureBox5.Location = New Point(72 + (xloc - 88), 104)
        PictureBox6.Location = New Point(72 + (xloc - 88), 120)
    End Sub

    ''' <summary>
    ''' Codes 1 to 6 return the sum of dice showing that face, so DiceTotal(i) / i is how many dice
    ''' show i. For 3,3,3,5,2, DiceTotal(3) is 9, which equals 3 × 3, so three of a kind (code 7)
    ''' scores DieTotal, 16. Codes outside 1 to 13 fall through to 0.
    ''' </summary>
    Private Function DiceTotal(ByVal DieCount As Integer, Optional ByVal FindVal As Boolean = False) As Integer
        'accepts Number of Dice or Tripzee All, Full House, Sm Straight, Lg Straight or Yzee
        'returns value for tripzee score position
        Dim intTotal As Integer
        Dim i, j As Integer

        intTotal = 0
        If DieCount < 7 Then '1 to 6
            If intD1 = DieCount Then intTotal += DieCount
            If intD2 = DieCount Then intTotal += DieCount
            If intD3 = DieCount Then intTotal += DieCount
            If intD4 = DieCount Then intTotal += DieCount
            If intD5 = DieCount Then intTotal += DieCount
        ElseIf DieCount = 7 Then 'Three of a Kind
            For i = 1 To 6
                If DiceTotal(i, True) >= 3 * i Then intTotal = DieTotal()
            Next
        ElseIf DieCount = 8 Then 'Four of a Kind
            For i = 1 To 6
                If DiceTotal(i, True) >= 4 * i Then intTotal = DieTotal()
            Next
        ElseIf DieCount = 9 Then 'FullHouse (3 of equalizer and 2 of an equalizer)
            For i = 1 To 6
                If DiceTotal(i, True) = 3 * i Then
                    For j = 1 To 6
                        If DiceTotal(j, True) = 2 * j Then intTotal = 25
                    Next
                End If
            Next
        ElseIf DieCount = 10 Then 'Small Straight ''this one is dangerous
            ' For each start face i from 1 to 3 that is present, s walks through i+1 to i+3 and
            ' only advances when face s is present. Once it passes i+3, the function returns 30 at
            ' once. For 1,2,3,4,6, start 1 finds 2, 3 and 4 and scores 30. A missing face stops s
            ' from advancing, so that start cannot score.
            For i = 1 To 3
                If DiceTotal(i, True) > 0 Then
                    Dim s As Integer = i + 1
                    Dim r As Integer = 3 + i
                    For j = s To r
                        If DiceTotal(s, True) > 0 Then
                            s += 1
                            If s > r Then
                                DiceTotal = 30
                                Exit Function
                            End If
                        Else
                            intTotal = 0
                        End If
                    Next
                End If
            Next
        ElseIf DieCount = 11 Then  'LARGE STRAIGHT a little different but works so alot
            ' Sums of 15 or 20 with no face repeated mean 1 to 5 or 2 to 6. For 1,1,4,4,5 the sum
            ' is 15, but DiceTotal(1) is 2, which is more than 1, so the result is 0.
            If DieTotal() = 15 Or DieTotal() = 20 Then
                For i = 1 To 6
                    If DiceTotal(i, True) > i Then
                        DiceTotal = 0
                        Exit Function
                    End If
                Next
                intTotal = 40
            End If
        ElseIf DieCount = 12 Then 'Yzee
            For i = 1 To 6
                If DiceTotal(i, True) = 5 * i Then intTotal = 50
            Next
        ElseIf DieCount = 13 Then 'chance--just add up the dice
            intTotal = DieTotal()

        End If
        DiceTotal = intTotal
    End Function

    Private Function DieTotal() As Integer
        DieTotal = intD1 + intD2 + intD3 + intD4 + intD5

    End Function

    ''' <summary>
    ''' Indices 0 to 5 are summed, and if they reach 63 a 35 bonus is added and written into index
    ''' 6; otherwise index 6 gets 0. Arrays are reference types, so the caller's array sees that
    ''' write even though it is passed ByVal. Indices 7 to 13 are then added. The result is stored
    ''' in intTotal as well as returned. For upper 3,6,9,12,15,18, the upper sum is 63, so 98 plus
    ''' the lower boxes is returned.
    ''' </summary>
    Private Function ColumnTotal(ByVal [Array] As Integer()) As Integer
        Dim i, BonusPts, Ttl1, Ttl2 As Integer
        For i = 0 To 5
            If [Array](i) >= 0 Then Ttl1 += [Array](i)
        Next
        If Ttl1 >= 63 Then
            BonusPts = 35
            [Array](6) = 35
        Else
            [Array](6) = 0
        End If
        For i = 7 To 13
            If [Array](i) >= 0 Then Ttl2 += [Array](i)
        Next
        intTotal = Ttl1 + BonusPts + Ttl2
        ColumnTotal = intTotal
    End Function

    ''' <summary>
    ''' Sums indices 0 to 6, so index 6 counts with whatever bonus ColumnTotal last wrote there.
    ''' Unscored -1 values are skipped.
    ''' </summary>
    Private Function ColumnTopTotal(ByVal [Array] As Integer()) As Integer
        Dim i, Ttl1 As Integer
        For i = 0 To 6
            If [Array](i) >= 0 Then Ttl1 += [Array](i)
        Next
        ColumnTopTotal = Ttl1
    End Function

End Class
