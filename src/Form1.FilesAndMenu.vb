' Loads a saved game from a comma-separated file, writes high scores and reads or writes the
' player-name and skin options file, and handles the roll button, menu items and score text boxes
' of the main form. The options dialog writes back names, skin and game size, and some changes
' start a new game before SetSettings("Write") saves them. CompareHighScores reads the current
' table through frmScores and rewrites it with WriteHighScores only when a record is beaten. The
' roll handler and Undo share the roll count and die fields, and each ends by redrawing the roll
' rows.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Reads Saved State From File"
    ''' <summary>
    ''' Returns True only when the file exists and its header splits into exactly 9 fields; a
    ''' non-numeric field makes CInt throw rather than return False.
    ''' </summary>
    Private Function ReadSaveFile(ByVal FilePath As String) As Boolean
        If System.IO.File.Exists(FilePath) = True Then
            'reads the previously saved file
            'if correctly read then it will load the information on that
            'if it is unable to read it (due to all the save points) then
            'it will delete the file
            Using objReader As New System.IO.StreamReader(FilePath)
                Dim Line As String
                Line = objReader.ReadLine
                Dim saveData() As String = Split(Line, ",")
                Dim intv As Integer, intt As Integer
                ' Any header that does not split into 9 fields makes the file unusable, so it is
                ' removed and False is returned before any of its fields is read.
                If saveData.Length <> 9 Then
                    'we have some kind of issue
                    objReader.Close()
                    System.IO.File.Delete(FilePath)
                    ReadSaveFile = False
                Else
                    ' Players, turn, roll count and panel count are taken from the header once its
                    ' length is checked.
                    intPlayers = CInt(saveData(0))
                    intPlayerTurn = CInt(saveData(1))
                    intRollCount = CInt(saveData(2))
                    TripPanels = CInt(saveData(3))
                    ' Row 0 holds the header and rows 1 to TripPanels * intPlayers hold one line
                    ' each, so 3 panels and 2 players read 6 lines after the header into rows 1 to
                    ' 6.
                    ReDim arrSaved(TripPanels * intPlayers, 15)
                    For intv = 0 To saveData.Length - 1
                        arrSaved(0, intv) = CInt(saveData(intv))
                    Next

                    For intv = 1 To TripPanels * intPlayers
                        Line = objReader.ReadLine()
                        saveData = Split(Line, ",")
                        ' The last field of each line is not stored, so a line such as "4,2,"
                        ' splits into three fields and only 4 and 2 are kept.
                        For intt = 0 To saveData.Length - 2
                            arrSaved(intv, intt) = CInt(saveData(intt))
                        Next
                    Next
                    ReadSaveFile = True
                End If
            End Using
        Else
            ReadSaveFile = False
        End If
    End Function
#End Region
    ''' <summary>
    ''' The old file is deleted first, so AppendText starts an empty file and it holds exactly one
    ''' line: every entry followed by a comma, e.g. {"Ann","120","Bob","300"} gives
    ''' "Ann,120,Bob,300,".
    ''' </summary>
    Private Sub WriteHighScores(ByVal FileName As String, ByVal Score() As String)
        If System.IO.File.Exists(FileName) = True Then
            System.IO.File.Delete(FileName)
        End If
        Dim i As Integer
        Dim s As String
        Dim objWriter As StreamWriter = System.IO.File.AppendText(FileName)
        For i = 0 To Score.Length - 1
            s = s & Score(i) & ","
        Next
        objWriter.WriteLine(s)
        objWriter.Flush()
        objWriter.Close()
    End Sub
#Region "OPTIONS"
    ''' <summary>
    ''' Every call also resets TripPanels to 1, including the one made when the options file is
    ''' read.
    ''' </summary>
    Private Function SetDefaults(Optional ByVal Player1 As String = "Player 1", Optional ByVal Player2 As String = "Player 2", Optional ByVal Skin As String = "")
        P1Name = Player1
        P2Name = Player2
        skinPath = Skin
        TripPanels = 1
    End Function

    ''' <summary>
    ''' Only "Write" and "Read" are handled; any other argument leaves the Select with nothing
    ''' returned, so the result is False.
    ''' </summary>
    Private Function SetSettings(ByVal WriteRead As String) As Boolean
        Select Case WriteRead
            Case "Write"
                'writes to the file
                If System.IO.File.Exists(OptFile) = True Then
                    System.IO.File.Delete(OptFile)
                End If
                ' The file holds three lines: the two names joined by a comma, the skin path, then
                ' "END".
                Dim s1 As String = P1Name & "," & P2Name
                Try
                    Dim objWriter As StreamWriter = System.IO.File.AppendText(OptFile)
                    objWriter.WriteLine(s1)
                    objWriter.WriteLine(skinPath)
                    objWriter.WriteLine("END")
                    objWriter.Flush()
                    objWriter.Close()
                    Return True
                Catch ex As System.Exception
                    Return False
                End Try
            Case "Read"
                'reads the previously saved file
                'if correctly read then it will load the information on that
                'if it is unable to read it (due to all the save points) then
                'it will delete the file
                If System.IO.File.Exists(OptFile) Then
                    Dim objReader As New System.IO.StreamReader(OptFile)
                    Dim Line As String
                    Dim Data() As String
                    Dim img As String

                    Line = objReader.ReadLine
                    Data = Split(Line, ",")
                    ' A name that itself contains a comma splits into more than two fields, so the
                    ' file is deleted and the defaults stay in place.
                    If Data.Length <> 2 Then
                        objReader.Close()
                        System.IO.File.Delete(OptFile)
                        Return False
                    End If
                    img = objReader.ReadLine()
                    ' The skin path must begin with the path separator, otherwise the "DEFAULT"
                    ' skin is used.
                    If img = "" OrElse img.Chars(0) <> Path.DirectorySeparatorChar Then
                        img = "DEFAULT"
                    End If
                    SetDefaults(Data(0), Data(1), img)
                    objReader.Close()
                    Return True
                Else
                    Return False
                End If
        End Select
    End Function
#End Region
    ''' <summary>
    ''' The table is indexed in pairs: entries 0 and 1 are the name and score for one panel, entries
    ''' 2 and 3 for three panels. Any other panel count is never compared.
    ''' </summary>
    Private Function CompareHighScores(ByVal Total As Integer, ByVal Name As String)
        Dim frm As New frmScores
        Dim bolWrite As Boolean = False
        Dim Scores() As String = frm.ReadHiScores("Y")
        If TripPanels = 1 Then
            ' Only a strictly higher total counts, so equalling the record writes nothing; with
            ' three panels, a total of 250 against a stored "200" replaces entries 3 and 2.
            If Total > CInt(Scores(1)) Then
                'new high score
                Scores(1) = CStr(Total)
                Scores(0) = Name
                bolWrite = True
            End If
        ElseIf TripPanels = 3 Then
            If Total > CInt(Scores(3)) Then
                'new high score
                Scores(3) = CStr(Total)
                Scores(2) = Name
                bolWrite = True
            End If
        End If
        If bolWrite Then
            Call WriteHighScores(HSFile, Scores)
            MsgBox("NEW HIGH SCORE!" & vbCrLf & Name)
        End If
        frm.Dispose()
    End Function

    Private Sub btnRoll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRoll.Click

        ' No more than three rolls are made per turn; further clicks do nothing until the count is
        ' reset elsewhere.
        If intRollCount < 3 Then
            'buttons should be disabled once all the dice have been locked

            ''INCREMENT AND DO STUFF TO THE DICE
            mnuUndo.Enabled = False
            AnimateDice()
            If bolRollD1 = True Then
                intD1 = GetDieNumber()
                ' Die pictures start at index 10, so a rolled 4 shows picture 14; dice whose flag
                ' is False keep their value and picture.
                pbxD1.Image = GetPicture(10 + intD1)
            End If
            If bolRollD2 = True Then
                intD2 = GetDieNumber()
                pbxD2.Image = GetPicture(10 + intD2)
            End If

            If bolRollD3 = True Then
                intD3 = GetDieNumber()
                pbxD3.Image = GetPicture(10 + intD3)
            End If

            If bolRollD4 = True Then
                intD4 = GetDieNumber()
                pbxD4.Image = GetPicture(10 + intD4)
            End If

            If bolRollD5 = True Then
                intD5 = GetDieNumber()
                pbxD5.Image = GetPicture(10 + intD5)
            End If

            'THEN INCREMENT INTROLLCOUNT
            intRollCount += 1
            'Draw the next line of code
            Call DrawRolls(intRollCount)

        End If
    End Sub

    Private Sub mnuNew_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        Call NewGame()
    End Sub

    ''' <summary>
    ''' The dialog starts from the current settings, and the names and skin are read back however it
    ''' is closed.
    ''' </summary>
    Private Sub mnuOptions_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptions.Click
        ''SET THE OPTIONS
        Dim frm As New frmGridView
        frm.txtP1N.Text = P1Name
        frm.txtP2N.Text = P2Name
        frm.appPath = fullappPath
        frm.SkinPath = skinPath
        frm.TripCount = TripPanels
        frm.Players = intPlayers
        Dim bolcancel As Boolean = False
        frm.ShowDialog()
        P1Name = Trim(frm.txtP1N.Text)
        P2Name = Trim(frm.txtP2N.Text)
        skinPath = Trim(frm.SkinPath)
        ' OK at this prompt applies the new panel count, starts a new game and sets bolcancel, so
        ' a player-count change that follows is applied without a second prompt and starts another
        ' new game.
        If frm.TripCount <> TripPanels Then
            If bolcancel = False Then
                If MsgBox("You must start a new game for these changes.", vbOKCancel) = vbOK Then
                    TripPanels = frm.TripCount
                    bolcancel = True
                    NewGame()
                End If
            End If
        End If
        ' The new player count is stored and a new game started only once OK is pressed, at this
        ' prompt or at the one for the panel count.
        If frm.Players <> intPlayers Then
            If bolcancel = False Then
                If MsgBox("You must start a new game for these changes.", vbOKCancel) = vbOK Then
                    bolcancel = True
                End If
            End If
            If bolcancel Then
                intPlayers = frm.Players
                NewGame()
            End If
        End If

        ' The current player's name is refreshed because the names may have been edited even when
        ' no new game was started.
        If intPlayerTurn = 1 Then
            CPName = P1Name
        Else
            CPName = P2Name
        End If
        SetSettings("Write")
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' The state is restored from the single saved snapshot and Undo is switched off, so only one
    ''' step can be undone before the next roll or snapshot.
    ''' </summary>
    Private Sub mnuUndo_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        Call SetPrevious(arrPrevious)
        DrawRolls(intRollCount)
        mnuUndo.Enabled = False
        Call GoToTurn()
    End Sub

    Private Sub mnuExit_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        ' The game is saved before the form closes.
        Call SaveGame("Player1Scores")
        Me.Close()
    End Sub

    Private Sub mnuViewScores_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewScores.Click
        Dim frm As New frmScores
        ' Per-panel scores go to the dialog only for two players with three panels; arrTripScores
        ' is read as (player, panel), both from 1.
        If intPlayers = 2 And TripPanels = 3 Then
            frm.DisplayTripScores = True
            Dim myScores As frmScores.Scores
            myScores.Name1 = P1Name
            myScores.Name2 = P2Name
            myScores.SScore1 = arrTripScores(1, 1)
            myScores.DScore1 = arrTripScores(1, 2)
            myScores.TScore1 = arrTripScores(1, 3)
            myScores.SScore2 = arrTripScores(2, 1)
            myScores.DScore2 = arrTripScores(2, 2)
            myScores.TScore2 = arrTripScores(2, 3)
            frm.ValueLoad(myScores)
            frm.ShowDialog()
        Else
            frm.DisplayTripScores = False
            frm.ShowDialog()
        End If

    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim frm As New frmAbout()
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Red is kept and green and blue are each lowered by 30, so G and B must be at least 30,
    ''' otherwise Color.FromArgb throws an ArgumentException.
    ''' </summary>
    Private Function TextBoxFillColor(ByVal BackColor As Color) As Color
        Return Color.FromArgb(BackColor.R, BackColor.G - 30, BackColor.B - 30)
    End Function
    ''' <summary>
    ''' Focus is passed straight to the roll button, so this total box cannot be selected or typed
    ''' into.
    ''' </summary>
    Private Sub txtSTo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSTo.GotFocus
        Me.btnRoll.Focus()
    End Sub

    Private Sub txtDBTo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBTo.GotFocus
        Me.btnRoll.Focus()
    End Sub

    Private Sub txtTTo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTTo.GotFocus
        Me.btnRoll.Focus()
    End Sub

    Private Sub btnMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMenu.Click
        Me.ContextMenu1.Show(Me, btnMenu.Location)
    End Sub

    ''' <summary>
    ''' Each text box change is copied into the label that shows it.
    ''' </summary>
    Private Sub txtSB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSB.TextChanged
        Me.lblSB.Text = Me.txtSB.Text
    End Sub

    Private Sub txtDBB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBB.TextChanged
        Me.lblDB.Text = txtDBB.Text
    End Sub

    Private Sub txtTB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTB.TextChanged
        lblTB.Text = Me.txtTB.Text
    End Sub

    Private Sub txtTTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTTo.TextChanged
        Me.lblTTo.Text = Me.txtTTo.Text
    End Sub

    Private Sub txtSTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSTo.TextChanged
        Me.lblSTo.Text = Me.txtSTo.Text
    End Sub

    Private Sub txtDBTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBTo.TextChanged
        Me.lblDTo.Text = Me.txtDBTo.Text
    End Sub
End Class
