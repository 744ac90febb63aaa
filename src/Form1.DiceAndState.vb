' Handles scoring into the third panel's trip boxes, picking and animating dice images, starting a
' new game, and snapshotting, restoring and saving game state. Scores live in arrScores, whose
' rows 1 to TripPanels * intPlayers are panels and whose 16 columns are categories, with -1
' marking an unscored cell. Before each score is written, GetCurrentValues copies every panel row
' into arrPrevious and puts the turn, roll count and die values in row 0. SetPrevious reads such a
' snapshot back and calls PopulateForm to redraw the boxes. WriteToFile stores the same state as
' one header line followed by one comma-separated line per panel row.
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " if a TRIP textbox gets focus "

    ''' <summary>
    ''' Scores category 9 into the third panel's column, but only when the box is still empty and at
    ''' least one roll has been made. Otherwise focus is moved to the roll button, so the box cannot
    ''' be typed into or rescored.
    ''' </summary>
    Private Sub txtTFH_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTFH.GotFocus
        If txtTFH.Text = "" And intRollCount > 0 Then
            Dim TripPanel As Integer = 3
            Dim intTripFHColumn(15) As Integer
            ' Row 3 is player 1's third panel. When intPlayerTurn * TripPanels is 6, for example
            ' player 2 with 3 panels, row 6 is used instead.
            If intPlayerTurn * TripPanels = 6 Then
                'SECOND LINE
                TripPanel = 6
            End If
            'Populate
            arrPrevious = GetCurrentValues(arrScores)
            arrScores(TripPanel, 9) = DiceTotal(9, False)
            txtTFH.Text = arrScores(TripPanel, 9)

            Dim Count As Integer
            ' The row is copied into a one-dimensional array because ColumnTotal and the bonus
            ' display (index 6) work on a single column.
            For Count = 0 To 15
                intTripFHColumn(Count) = arrScores(TripPanel, Count)
            Next

            txtTTo.Text = ColumnTotal(intTripFHColumn)
            txtTB.Text = intTripFHColumn(6)
            SetTripScores(txtTTo.Text, TripPanel)
            ' Both fill-color calls read BackColor before it is changed, so each receives the
            ' original color. If the assignment came first, the animation would be given an
            ' already-filled color.
            AnimateBoxScore(txtTFH, TextBoxFillColor(txtTFH.BackColor))
            txtTFH.BackColor = TextBoxFillColor(txtTFH.BackColor)

            ' Scoring ends the turn's dice state, so the dice are reset only after the totals are
            ' shown.
            ResetDice()

        Else
            btnRoll.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Same flow as txtTFH_GotFocus, using category 10 of the chosen trip row.
    ''' </summary>
    Private Sub txtTSS_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTSS.GotFocus
        If txtTSS.Text = "" And intRollCount > 0 Then
            Dim TripPanel As Integer = 3
            Dim intTripSSColumn(15) As Integer
            If intPlayerTurn * TripPanels = 6 Then
                'SECOND LINE
                TripPanel = 6
            End If

            arrPrevious = GetCurrentValues(arrScores)
            arrScores(TripPanel, 10) = DiceTotal(10, False)
            txtTSS.Text = arrScores(TripPanel, 10)

            'Populate
            Dim Count As Integer
            For Count = 0 To 15
                intTripSSColumn(Count) = arrScores(TripPanel, Count)
            Next

            txtTTo.Text = ColumnTotal(intTripSSColumn)
            txtTB.Text = intTripSSColumn(6)
            SetTripScores(txtTTo.Text, TripPanel)
            AnimateBoxScore(txtTSS, TextBoxFillColor(txtTSS.BackColor))
            txtTSS.BackColor = TextBoxFillColor(txtTSS.BackColor)

            ResetDice()

        Else
            btnRoll.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Same flow as txtTFH_GotFocus, using category 11 of the chosen trip row.
    ''' </summary>
    Private Sub txtTLS_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTLS.GotFocus
        If txtTLS.Text = "" And intRollCount > 0 Then
            Dim TripPanel As Integer = 3
            Dim intTripLSColumn(15) As Integer
            If intPlayerTurn * TripPanels = 6 Then
                'SECOND LINE
                TripPanel = 6
            End If

            arrPrevious = GetCurrentValues(arrScores)
            arrScores(TripPanel, 11) = DiceTotal(11, False)
            txtTLS.Text = arrScores(TripPanel, 11)
            'Populate
            Dim Count As Integer
            For Count = 0 To 15
                intTripLSColumn(Count) = arrScores(TripPanel, Count)
            Next

            txtTTo.Text = ColumnTotal(intTripLSColumn)
            txtTB.Text = intTripLSColumn(6)
            SetTripScores(txtTTo.Text, TripPanel)
            AnimateBoxScore(txtTLS, TextBoxFillColor(txtTLS.BackColor))
            txtTLS.BackColor = TextBoxFillColor(txtTLS.BackColor)

            ResetDice()

        Else
            btnRoll.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Same flow as txtTFH_GotFocus, using category 12 of the chosen trip row.
    ''' </summary>
    Private Sub txtTYZ_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTYZ.GotFocus
        If txtTYZ.Text = "" And intRollCount > 0 Then

            Dim TripPanel As Integer = 3
            Dim intTripYZColumn(15) As Integer
            If intPlayerTurn * TripPanels = 6 Then
                'SECOND LINE
                TripPanel = 6
            End If


            arrPrevious = GetCurrentValues(arrScores)
            arrScores(TripPanel, 12) = DiceTotal(12, False)
            txtTYZ.Text = arrScores(TripPanel, 12)
            'Populate
            Dim Count As Integer
            For Count = 0 To 15
                intTripYZColumn(Count) = arrScores(TripPanel, Count)
            Next

            txtTTo.Text = ColumnTotal(intTripYZColumn)
            txtTB.Text = intTripYZColumn(6)
            SetTripScores(txtTTo.Text, TripPanel)
            AnimateBoxScore(txtTYZ, TextBoxFillColor(txtTYZ.BackColor))
            txtTYZ.BackColor = TextBoxFillColor(txtTYZ.BackColor)

            ResetDice()

        Else
            btnRoll.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as txtTFH_GotFocus, using category 13 of the chosen trip row.
    ''' </summary>
    Private Sub txtTCH_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTCH.GotFocus
        If txtTCH.Text = "" And intRollCount > 0 Then

            Dim TripPanel As Integer = 3
            Dim intTripCHColumn(15) As Integer
            If intPlayerTurn * TripPanels = 6 Then
                'SECOND LINE
                TripPanel = 6
            End If


            arrPrevious = GetCurrentValues(arrScores)
            arrScores(TripPanel, 13) = DiceTotal(13, False)
            txtTCH.Text = arrScores(TripPanel, 13)
            'Populate
            Dim Count As Integer
            For Count = 0 To 15
                intTripCHColumn(Count) = arrScores(TripPanel, Count)
            Next

            txtTTo.Text = ColumnTotal(intTripCHColumn)
            txtTB.Text = intTripCHColumn(6)
            SetTripScores(txtTTo.Text, TripPanel)
            AnimateBoxScore(txtTCH, TextBoxFillColor(txtTCH.BackColor))
            txtTCH.BackColor = TextBoxFillColor(txtTCH.BackColor)

            ResetDice()

        Else
            btnRoll.Focus()
        End If
    End Sub

#End Region


#Region " DICE STUFF "

    ''' <summary>
    ''' Returns Nothing when dice0.gif is missing or cannot be read, because CreateBitmapFromFile
    ''' turns any load exception into Nothing. GetPicture then falls back to the embedded image.
    ''' </summary>
    Private Function CheckExtDice0() As Bitmap
        'check to see if user has a dice0.gif in the dice folder
        Dim SkinDiePath As String
        Dim GraphicDie As Bitmap
        SkinDiePath = Path.Combine(fullappPath, "dice0.gif")
        GraphicDie = CreateBitmapFromFile(SkinDiePath)
        CheckExtDice0 = GraphicDie
    End Function

    ''' <summary>
    ''' Chooses an image source by number. For 0, the external image is used if it loaded. Numbers 0
    ''' and 10 always come from embedded resources. Any other number comes from the skin folder when
    ''' a skin is set, and otherwise from resources.
    ''' </summary>
    Private Function GetPicture(ByVal Number As Integer) As Image
        Dim SkinDiePath As String 'path to current skin
        Dim GraphicDie As Bitmap
        If Number = 0 And Not ExtDice0 Is Nothing Then
            'use the external gif 0
            GetPicture = ExtDice0
        ElseIf Number = 0 Or Number = 10 Then
            GetPicture = LoadImageFromResource(Number)
        Else
            ' Path.Combine is applied only to "skins", and the rest is concatenated. For example,
            ' skinPath "\myskin" and Number 13 give fullappPath\skins\myskin\dice13.gif.
            If Not skinPath = "DEFAULT" And Not skinPath = "" Then
                ' No separator is added after "skins", so skinPath must begin with its own
                ' separator.
                SkinDiePath = Path.Combine(fullappPath, "skins") & skinPath & Path.DirectorySeparatorChar & "dice" & Trim(Number) & ".gif"
                'get from skin directory
                GraphicDie = CreateBitmapFromFile(SkinDiePath)

                ' A failed skin load switches skinPath to DEFAULT and writes the settings. Later
                ' calls then take the resource branch, so the message box appears once rather than
                ' once for every die.
                If GraphicDie Is Nothing Then
                    MessageBox.Show("Cannot Load 'dice" & Trim(Number) & ".gif.' " & vbCrLf & _
                    "Using DEFAULT skin.")
                    skinPath = "DEFAULT"
                    SetSettings("Write")
                    GraphicDie = CType(LoadImageFromResource(Number), Bitmap)
                End If
                GetPicture = GraphicDie

            Else
                'get from embedded resources
                GetPicture = LoadImageFromResource(Number)
            End If
        End If

    End Function
    ''' <summary>
    ''' Any exception from the Bitmap constructor, such as a missing file or an unreadable format,
    ''' gives a result of Nothing instead of being thrown.
    ''' </summary>
    Private Function CreateBitmapFromFile(ByVal FILE_NAME As String) As Object
        ' // Loads a Bitmap object from a file.
        Dim bm As Bitmap
        Try
            bm = New Bitmap(FILE_NAME)
        Catch ex As Exception
            bm = Nothing
        End Try

        CreateBitmapFromFile = bm

    End Function
    ''' <summary>
    ''' Shows six quick frames. On each frame, every die marked for rolling gets the image for
    ''' GetDieNumber() + 10. DoEvents lets the picture boxes repaint between frames, since the loop
    ''' runs on the UI thread.
    ''' </summary>
    Private Sub AnimateDice()
        Dim anim As Integer
        For anim = 1 To 6
            If bolRollD1 = True Then pbxD1.Image = GetPicture(GetDieNumber() + 10)
            If bolRollD2 = True Then pbxD2.Image = GetPicture(GetDieNumber() + 10)
            If bolRollD3 = True Then pbxD3.Image = GetPicture(GetDieNumber() + 10)
            If bolRollD4 = True Then pbxD4.Image = GetPicture(GetDieNumber() + 10)
            If bolRollD5 = True Then pbxD5.Image = GetPicture(GetDieNumber() + 10)
            Application.DoEvents()
        Next
    End Sub
    ''' <summary>
    ''' Builds the manifest name "tripYzee.dice&lt;n&gt;.gif" from the number. If the resource is
    ''' absent, the stream is Nothing and the Bitmap constructor throws. The message is then shown
    ''' and Nothing is returned. The stream is closed in every case.
    ''' </summary>
    Private Function LoadImageFromResource(ByVal Number As Integer) As System.Drawing.Image
        Const NameSpaceStuff = "tripYzee."
        Dim ImageStream As System.IO.Stream = Nothing
        Dim TheImage As System.Drawing.Image = Nothing

        Dim strFull As String
        strFull = NameSpaceStuff & "dice" & Number & ".gif"

        Try
            ImageStream = Me.GetType().Assembly.GetManifestResourceStream(strFull)
            TheImage = New System.Drawing.Bitmap(ImageStream)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            If ImageStream IsNot Nothing Then
                ImageStream.Close()
            End If
        End Try

        Return TheImage
    End Function

    ''' <summary>
    ''' Same loading pattern as LoadImageFromResource, but the caller gives the full file name after
    ''' the namespace prefix.
    ''' </summary>
    Private Function LoadResourceImage(ByVal FileName As String) As System.Drawing.Image
        Const NameSpaceStuff = "tripYzee."
        Dim ImageStream As System.IO.Stream = Nothing
        Dim TheImage As System.Drawing.Image = Nothing

        Dim strFull As String
        strFull = NameSpaceStuff & FileName
        Try
            ImageStream = Me.GetType().Assembly.GetManifestResourceStream(strFull)
            TheImage = New System.Drawing.Bitmap(ImageStream)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            If ImageStream IsNot Nothing Then
                ImageStream.Close()
            End If
        End Try

        Return TheImage
    End Function
#End Region

#Region " DICE BOX CLICK "

    ''' <summary>
    ''' Clicks are ignored until the first roll. Each click flips whether die 1 is marked for
    ''' rolling. A marked die shows image 10 + value and an unmarked die shows image value, so the
    ''' picture always matches bolRollD1.
    ''' </summary>
    Private Sub pbxD1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxD1.Click
        If intRollCount > 0 Then
            bolRollD1 = Not bolRollD1
            If bolRollD1 Then
                pbxD1.Image = GetPicture(10 + intD1)
            Else
                pbxD1.Image = GetPicture(intD1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as pbxD1_Click, for die 2.
    ''' </summary>
    Private Sub pbxD2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxD2.Click
        If intRollCount > 0 Then
            bolRollD2 = Not bolRollD2
            If bolRollD2 Then
                pbxD2.Image = GetPicture(10 + intD2)
            Else
                pbxD2.Image = GetPicture(intD2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as pbxD1_Click, for die 3.
    ''' </summary>
    Private Sub pbxD3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxD3.Click
        If intRollCount > 0 Then
            bolRollD3 = Not bolRollD3
            If bolRollD3 Then
                pbxD3.Image = GetPicture(10 + intD3)
            Else
                pbxD3.Image = GetPicture(intD3)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as pbxD1_Click, for die 4.
    ''' </summary>
    Private Sub pbxD4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxD4.Click

        If intRollCount > 0 Then
            bolRollD4 = Not bolRollD4
            If bolRollD4 Then
                pbxD4.Image = GetPicture(10 + intD4)
            Else
                pbxD4.Image = GetPicture(intD4)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same toggle as pbxD1_Click, for die 5.
    ''' </summary>
    Private Sub pbxD5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxD5.Click

        If intRollCount > 0 Then
            bolRollD5 = Not bolRollD5
            If bolRollD5 Then
                pbxD5.Image = GetPicture(10 + intD5)
            Else
                pbxD5.Image = GetPicture(intD5)
            End If

        End If

    End Sub

#End Region

    ''' <summary>
    ''' The text boxes of the three panels are cleared first. arrScores and arrTripScores are then
    ''' resized from the current TripPanels and intPlayers. The resize must come before ClearArrays,
    ''' which loops up to the new Panel value.
    ''' </summary>
    Private Sub NewGame()
        'menu new game


        ClearFormValues(txtS1)
        ClearFormValues(txtDB1)
        ClearFormValues(txtT1)

        ClearTripScores()

        intPlayerTurn = 1
        ' Panel is the index of the last score row. For example, 2 players with 3 panels gives
        ' rows 1 to 6.
        Panel = TripPanels * intPlayers
        ReDim arrScores(Panel, 15)
        ReDim arrTripScores(intPlayers, 4)

        ClearArrays()

        'Sets the value of the given game elements
        FormInit()
        'Show the correct amount of players
        ShowMultiPanels()

        'Sets the design elements for the form
        FormDesign()

        'Go to the first player turn
        GoToTurn()
    End Sub

#Region " TEXTBOXES VALUES "

    ''' <summary>
    ''' Looks only at the direct children of the given box's parent. It returns True as soon as one
    ''' TextBox there has empty text, which means the panel still has an unscored box.
    ''' </summary>
    Private Function CheckEmptyFormValues(ByVal TextBoxName As Control) As Boolean
        Dim ctl As Control
        For Each ctl In TextBoxName.Parent.Controls
            If ctl.GetType Is GetType(TextBox) Then
                If ctl.Text = "" Then Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Empties every TextBox that shares a parent with the given control. Colors are left
    ''' unchanged.
    ''' </summary>
    Private Sub ClearFormValues(ByVal TextBoxName As Control)
        Dim ctl As Control

        'Remove all the values from the textbox from the selected sheet
        For Each ctl In TextBoxName.Parent.Controls
            If ctl.GetType Is GetType(TextBox) Then
                ctl.Text = ""
            End If
        Next
    End Sub
#End Region

#Region "DELEGATES"
    ''' <summary>
    ''' Sets every category of rows 1 to Panel to -1, the value SetFormValues shows as blank. Row 0
    ''' is skipped because snapshots keep game state there.
    ''' </summary>
    Private Sub ClearArrays()
        Dim Count As Integer
        Dim Count2 As Integer

        For Count = 1 To Panel
            For Count2 = 0 To 15
                arrScores(Count, Count2) = -1
            Next
        Next
    End Sub
    Private Sub ClearTripScores()
        lblSTotal.Text = "0"
        lblDBTotal.Text = "0"
        lblTTotal.Text = "0"
        lblTripTotal.Text = "= 0"
    End Sub

    ''' <summary>
    ''' Reads the four header values of a loaded array and resizes arrScores to fit them. ReDim
    ''' without Preserve leaves every cell at 0 until the rows are filled in.
    ''' </summary>
    Private Sub SetSavedDelegates(ByVal arrvals As Int32(,))
        'used when loading a game to set the scope variables
        intPlayers = arrvals(0, 0)
        intPlayerTurn = arrvals(0, 1)
        intRollCount = arrvals(0, 2)
        TripPanels = arrvals(0, 3)
        Panel = TripPanels * intPlayers
        ReDim arrScores(Panel, 15)
    End Sub

    ''' <summary>
    ''' The scalars and die values are restored before SetArrayScores and PopulateForm, because
    ''' PopulateForm reads intRollCount, intPlayerTurn, TripPanels and the dice to decide what to
    ''' draw.
    ''' </summary>
    Private Sub SetPrevious(ByVal arrVals As Int32(,))
        'sets the delegates for an undo
        intPlayers = arrVals(0, 0)
        intPlayerTurn = arrVals(0, 1)
        intRollCount = arrVals(0, 2)
        TripPanels = arrVals(0, 3)
        intD1 = arrVals(0, 4)
        intD2 = arrVals(0, 5)
        intD3 = arrVals(0, 6)
        intD4 = arrVals(0, 7)
        intD5 = arrVals(0, 8)
        SetArrayScores(arrVals)
        PopulateForm()
    End Sub

    ''' <summary>
    ''' Redraws the boxes from arrScores and recomputes the weighted trip scores. The second panel's
    ''' total is stored doubled and the third's tripled, and the displayed box divides back. For
    ''' example, a third-panel total of 50 is stored as 150 and shown as 50.
    ''' </summary>
    Private Sub PopulateForm()
        'used to populate the form with values
        Dim Values(15) As Integer
        Dim Player As Integer
        Dim Count2 As Integer
        Dim LoopStart As Integer
        Dim LoopEnd As Integer
        Dim Minus As Integer
        ' Before the first roll the dice images are left unchanged. After it, each die shows image
        ' 10 + its value.
        If intRollCount > 0 Then
            pbxD1.Image = GetPicture(10 + intD1)
            pbxD2.Image = GetPicture(10 + intD2)
            pbxD3.Image = GetPicture(10 + intD3)
            pbxD4.Image = GetPicture(10 + intD4)
            pbxD5.Image = GetPicture(10 + intD5)
        End If

        ' With 3 panels, only the current player's rows are drawn: player 2 covers rows 2 * 3 - 2
        ' = 4 to 6. With any other panel count, every row from 1 to intPlayers * TripPanels is
        ' visited.
        If TripPanels = 3 Then
            Minus = 2
            LoopStart = intPlayerTurn
            LoopEnd = intPlayerTurn
        Else
            Minus = 0
            LoopStart = 1
            LoopEnd = intPlayers
        End If

        ' Each row is copied into Values, because SetFormValues and the total functions take a
        ' single column.
        For Player = ((LoopStart * TripPanels) - Minus) To LoopEnd * TripPanels
            For Count2 = 0 To 15
                Values(Count2) = arrScores(Player, Count2)
            Next

            If intPlayerTurn = 1 Then
                Select Case Player
                    Case 1
                        'Populate textbox with passed values
                        SetFormValues(txtS1, c1Color, Values)
                        arrTripScores(intPlayerTurn, 1) = ColumnTotal(Values) 'Top Total section
                        txtSTo.Text = arrTripScores(intPlayerTurn, 1)
                        lblSTT.Text = ColumnTopTotal(Values)
                        txtSB.Text = Values(6)
                    Case 2
                        SetFormValues(txtDB1, c2Color, Values)
                        arrTripScores(intPlayerTurn, 2) = 2 * ColumnTotal(Values) 'Center Total section
                        txtDBTo.Text = arrTripScores(intPlayerTurn, 2) / 2
                        lblDTT.Text = ColumnTopTotal(Values)
                        txtDBB.Text = Values(6)
                    Case 3
                        SetFormValues(txtT1, C3Color, Values)
                        arrTripScores(intPlayerTurn, 3) = 3 * ColumnTotal(Values) 'Center Total section
                        txtTTo.Text = arrTripScores(intPlayerTurn, 3) / 3
                        lblTTT.Text = ColumnTopTotal(Values)
                        txtTB.Text = Values(6)
                End Select
            ElseIf intPlayerTurn = 2 Then
                Select Case Player
                    ' Rows 1 and 2 are reached on player 2's turn only when TripPanels is not 3,
                    ' because with three panels player 2 runs over rows 4 to 6. Row 2 writes no
                    ' weighted trip score; row 1 fills the first column as row 4 does.
                    Case 2
                        SetFormValues(txtDB1, c2Color, Values)
                        txtDBTo.Text = ColumnTotal(Values) 'Center Total section
                        lblDTT.Text = ColumnTopTotal(Values)
                        txtDBB.Text = Values(6)
                    Case 1, 4
                        SetFormValues(txtS1, c1Color, Values)
                        arrTripScores(intPlayerTurn, 1) = ColumnTotal(Values) 'Top Total section
                        txtSTo.Text = arrTripScores(intPlayerTurn, 1)
                        lblSTT.Text = ColumnTopTotal(Values)
                        txtSB.Text = Values(6)
                    Case 5
                        SetFormValues(txtDB1, c2Color, Values)
                        arrTripScores(intPlayerTurn, 2) = 2 * ColumnTotal(Values) 'Center Total section
                        txtDBTo.Text = arrTripScores(intPlayerTurn, 2) / 2
                        lblDTT.Text = ColumnTopTotal(Values)
                        txtDBB.Text = Values(6)
                    Case 6
                        SetFormValues(txtT1, C3Color, Values)
                        arrTripScores(intPlayerTurn, 3) = 3 * ColumnTotal(Values) 'Center Total section
                        txtTTo.Text = arrTripScores(intPlayerTurn, 3) / 3
                        lblTTT.Text = ColumnTopTotal(Values)
                        txtTB.Text = Values(6)
                End Select
            End If
        Next
        ' Trip totals are shown only in the 3-panel layout. The grand total is the sum of the
        ' three weighted scores, for example 100 + 160 + 150 = 410.
        If TripPanels = 3 Then
            lblSTotal.Text = arrTripScores(intPlayerTurn, 1)
            lblDBTotal.Text = arrTripScores(intPlayerTurn, 2)
            lblTTotal.Text = arrTripScores(intPlayerTurn, 3)
            arrTripScores(intPlayerTurn, 0) = CInt(lblSTotal.Text) + CInt(lblDBTotal.Text) + CInt(lblTTotal.Text)
            lblTripTotal.Text = "= " & arrTripScores(intPlayerTurn, 0)
        End If

    End Sub

    ''' <summary>
    ''' Row 0 is copied as well, so arrScores receives the snapshot's header values. ValArray needs
    ''' at least Panel + 1 rows and 16 columns, or the copy goes out of range.
    ''' </summary>
    Private Sub SetArrayScores(ByVal ValArray As Int32(,))
        Dim Count As Integer
        Dim Count2 As Integer

        For Count = 0 To Panel
            For Count2 = 0 To 15
                arrScores(Count, Count2) = ValArray(Count, Count2)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Fills TextBoxes in the order the parent's Controls collection lists them, starting at
    ''' category index 14 and counting down. A panel with more than 15 TextBoxes would reach index
    ''' -1. A negative value leaves the box blank in its base color, and any other value is shown on
    ''' the fill color.
    ''' </summary>
    Private Sub SetFormValues(ByVal textboxname As Control, ByVal clrback As System.Drawing.Color, ByVal Values As Int32())
        Dim ctl As Control
        Dim Count As Integer = 14

        For Each ctl In textboxname.Parent.Controls
            If ctl.GetType Is GetType(TextBox) Then
                If Values(Count) >= 0 Then
                    ctl.Text = Values(Count)
                    ctl.BackColor = TextBoxFillColor(clrback)
                Else
                    ctl.Text = ""
                    ctl.BackColor = clrback
                End If
                Count = Count - 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a new array rather than returning arrValues, so later writes to arrScores do not
    ''' change the undo snapshot. Row 0 holds players, turn, roll count, panel count and the five
    ''' dice, in the order SetPrevious reads them back.
    ''' </summary>
    Private Function GetCurrentValues(ByVal arrValues As Int32(,)) As Array
        Dim Count1 As Integer
        Dim Count2 As Integer
        Dim arrSnapshot(TripPanels * intPlayers, 15) As Int32
        For Count1 = 1 To TripPanels * intPlayers
            For Count2 = 0 To 15
                arrSnapshot(Count1, Count2) = arrValues(Count1, Count2)
            Next
        Next

        'Update the undo icon
        mnuUndo.Enabled = True

        arrSnapshot(0, 0) = intPlayers
        arrSnapshot(0, 1) = intPlayerTurn
        arrSnapshot(0, 2) = intRollCount
        arrSnapshot(0, 3) = TripPanels
        arrSnapshot(0, 4) = intD1
        arrSnapshot(0, 5) = intD2
        arrSnapshot(0, 6) = intD3
        arrSnapshot(0, 7) = intD4
        arrSnapshot(0, 8) = intD5
        GetCurrentValues = arrSnapshot
    End Function
#End Region

#Region "DELEGATES: SAVING TO A FILE"

    ''' <summary>
    ''' Only the "Player1Scores" key writes a file. Any other key does nothing.
    ''' </summary>
    Private Sub SaveGame(ByVal FileToSave As String)
        Select Case FileToSave
            Case "Player1Scores"
                WriteToFile(SaveFile, arrScores)
            Case Else
                'delegate failure
        End Select
    End Sub

    ''' <summary>
    ''' Any earlier file is deleted first, so AppendText starts an empty file instead of adding to
    ''' it. The first line holds the nine state values in snapshot row 0 order. Each following line
    ''' holds the 16 values of a score row, each followed by a comma.
    ''' </summary>
    Private Sub WriteToFile(ByVal FileName As String, ByVal arrVals As Int32(,))
        'Delete the old file each time
        If System.IO.File.Exists(FileName) Then System.IO.File.Delete(FileName)

        Dim Count1, Count2 As Integer

        Dim StringInfo As String
        ' For example, 2 players on player 1's turn after 3 rolls with 3 panels and dice 4,2,6,6,1
        ' gives "2,1,3,3,4,2,6,6,1".
        StringInfo = intPlayers & "," & intPlayerTurn & "," & intRollCount & "," & TripPanels & "," & intD1 & "," & intD2 & "," & intD3 & "," & intD4 & "," & intD5
        Dim w As StreamWriter = File.AppendText(FileName)

        'Saves the game info in the first line of the file..
        w.WriteLine(StringInfo)

        'saves the scores into the file
        For Count1 = 1 To Panel
            StringInfo = ""
            For Count2 = 0 To 15
                StringInfo = StringInfo & arrScores(Count1, Count2) & ","
            Next
            w.WriteLine(StringInfo)
        Next

        ' Flushing and closing release the file, so it can be read or deleted again straight away.
        w.Flush()
        w.Close()

    End Sub

#End Region

End Class
