' Drives the turns of a pawn board game on this form, plus debug popups for the black home fields,
' the speech switch and saving settings on close. BepalenVolgorde handles the opening round, in
' which each player throws once; it then sorts the sequence and starts play. PerformMove handles
' each later throw: it passes the turn, runs a compulsory move, frees a pawn on a six, or lets the
' player choose a pawn through PlayerSelectPawn2Move. Computer players throw through
' PerformClick4ComputerPlayer, and LooseThisTurn and PrepareOrPerformNextMove hand the turn on.
' All of them share CurrentPlayer, PlayerSequence, CompulsoryMove, GameStage and
' DiceClickBeingProcessed.
Namespace Quatevik
Partial Public Class Quatevik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows a debug popup describing the clicked black home field and the pawn that occupies it.
    ''' </summary>
    Private Sub black_home_1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles black_home_1.MouseDown
        ' Only a right-click while DebugRun is set does anything; every other click on the field
        ' is ignored here.
        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox = DirectCast(sender, PictureBox)
            ' counter counts the entries visited, so after a match it is the index of the
            ' matching record.
            Dim counter As Integer = -1
            Dim infoBox As String = ""

            ' Finds the BlackHome record whose MyPicBoxName equals the clicked control's name. If
            ' no record matches, counter is left at the last index and that record is reported.
            For Each i As HomeRecord In BlackHome
                counter += 1
                If i.MyPicBoxName = SenderObject.Name Then
                    Exit For
                End If
            Next
            infoBox = "Home Field info: " & SenderObject.Tag & vbCrLf
            infoBox &= "Name:" & SenderObject.Name & vbCrLf
            infoBox &= "Position:" & CStr(BlackHome(counter).Position) & vbCrLf
            infoBox &= "In use by: " & BlackHome(counter).InUseBy & vbCrLf & vbCrLf
            ' "None" marks an empty field. Otherwise every pawn whose MyTag equals InUseBy has its
            ' details appended, so a second match would add a second block.
            If BlackHome(counter).InUseBy <> "None" Then
                For Each pawn As PawnRecord In Pawns
                    If pawn.MyTag = BlackHome(counter).InUseBy Then
                        infoBox &= "PawnInfo:" & vbLf
                        infoBox &= "My Alias: " & pawn.MyAlias & vbLf
                        infoBox &= "My Color: " & pawn.MyColor & vbLf
                        infoBox &= "My Home Location: " & pawn.MyBaseLocation & vbLf
                        infoBox &= "My Current Location: " & pawn.MyCurrentLocation & vbLf
                        infoBox &= "My PictureName: " & pawn.MyPicBoxName & vbLf
                        infoBox &= "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If
            ' The text uses vbCrLf for the field part and vbLf for the pawn part.
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Same lookup and popup as the black_home_1 handler. The record is found by the clicked
    ''' control's name, so the body needs no field-specific values.
    ''' </summary>
    Private Sub black_home_2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles black_home_2.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox = DirectCast(sender, PictureBox)
            Dim counter As Integer = -1
            Dim infoBox As String = ""

            For Each i As HomeRecord In BlackHome
                counter += 1
                If i.MyPicBoxName = SenderObject.Name Then
                    Exit For
                End If
            Next
            infoBox = "Home Field info: " & SenderObject.Tag & vbCrLf
            infoBox &= "Name:" & SenderObject.Name & vbCrLf
            infoBox &= "Position:" & CStr(BlackHome(counter).Position) & vbCrLf
            infoBox &= "In use by: " & BlackHome(counter).InUseBy & vbCrLf & vbCrLf
            If BlackHome(counter).InUseBy <> "None" Then
                For Each pawn As PawnRecord In Pawns
                    If pawn.MyTag = BlackHome(counter).InUseBy Then
                        infoBox &= "PawnInfo:" & vbLf
                        infoBox &= "My Alias: " & pawn.MyAlias & vbLf
                        infoBox &= "My Color: " & pawn.MyColor & vbLf
                        infoBox &= "My Home Location: " & pawn.MyBaseLocation & vbLf
                        infoBox &= "My Current Location: " & pawn.MyCurrentLocation & vbLf
                        infoBox &= "My PictureName: " & pawn.MyPicBoxName & vbLf
                        infoBox &= "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Same lookup and popup as the other black home handlers, applied to black_home_3.
    ''' </summary>
    Private Sub black_home_3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles black_home_3.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox = DirectCast(sender, PictureBox)
            Dim counter As Integer = -1
            Dim infoBox As String = ""

            For Each i As HomeRecord In BlackHome
                counter += 1
                If i.MyPicBoxName = SenderObject.Name Then
                    Exit For
                End If
            Next
            infoBox = "Home Field info: " & SenderObject.Tag & vbCrLf
            infoBox &= "Name:" & SenderObject.Name & vbCrLf
            infoBox &= "Position:" & CStr(BlackHome(counter).Position) & vbCrLf
            infoBox &= "In use by: " & BlackHome(counter).InUseBy & vbCrLf & vbCrLf
            If BlackHome(counter).InUseBy <> "None" Then
                For Each pawn As PawnRecord In Pawns
                    If pawn.MyTag = BlackHome(counter).InUseBy Then
                        infoBox &= "PawnInfo:" & vbLf
                        infoBox &= "My Alias: " & pawn.MyAlias & vbLf
                        infoBox &= "My Color: " & pawn.MyColor & vbLf
                        infoBox &= "My Home Location: " & pawn.MyBaseLocation & vbLf
                        infoBox &= "My Current Location: " & pawn.MyCurrentLocation & vbLf
                        infoBox &= "My PictureName: " & pawn.MyPicBoxName & vbLf
                        infoBox &= "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

    Private Sub Quatevik_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The synthesizer is released before the settings are written, so no speech can be
        ' produced after the form starts closing.
        synthVoice.Dispose()
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Plays the test message LDO-00000 with speech temporarily enabled.
    ''' </summary>
    Private Sub btn_test_Click(sender As Object, e As EventArgs)
        Dim SpeechWasOn As Boolean
        ' Speech is forced on so the test message is spoken, then SpeechWasOn restores the previous state.
        ' Each change of Checked raises chk_speech_CheckedChanged, which checks the voice and
        ' saves the setting again.
        SpeechWasOn = chk_speech.Checked
        If SpeechWasOn = False Then
            chk_speech.Checked = True
        End If

        Show_Message("LDO-00000", "", "", "", "", "")
        chk_speech.Checked = SpeechWasOn
    End Sub

    Private Sub chk_speech_CheckedChanged(sender As Object, e As EventArgs) Handles chk_speech.CheckedChanged
        ' While FormisLoading is set, changes to the box skip the voice check, SetSound and the
        ' settings save below.
        If FormisLoading Then
            Exit Sub
        End If
        If chk_speech.Checked = True Then
            ' The voice name is read from txt_voice at the moment the box is ticked, not from the
            ' stored settings.
            Voice = txt_voice.Text

            'check that voice exists in system
            Dim VoiceFound As Boolean = False
            ' The voice counts as present only if some TaalRecord in Talen has exactly this Voice
            ' string.
            For Each myTaal As TaalRecord In Talen
                If myTaal.Voice = Voice Then
                    VoiceFound = True
                    Exit For
                End If
            Next
            ' On failure the method exits before My.Settings.Speech is changed or saved, so the
            ' stored setting keeps its previous value.
            If VoiceFound = False Then
                MsgBox(Voice & " is not a Voice on this system, cannot switch on Speech.")
                Exit Sub
            End If

            'if ok proceed
            SetSound("On")
            ' Sound is switched on first and the setting is stored after; the off branch does the
            ' reverse.
            My.Settings.Speech = Speech.Enabled
        Else
            My.Settings.Speech = Speech.Disabled
            SetSound("Off")
        End If
        ' Reached by both branches, so each valid toggle is saved at once rather than only on
        ' close.
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Handles one throw of the opening round, in which each player in PlayerSequence throws once
    ''' in turn.
    ''' </summary>
    Private Sub BepalenVolgorde(ByRef Oog As String)
        Show_Message("LDO-00014", PlayerSequence(CurrentPlayer).myAlias, Oog, "", "", "")
        ' Stores only the last character of the result text as the first throw. For example, a
        ' result text ending in "4" stores "4", so the text must end with the pip digit.
        PlayerSequence(CurrentPlayer).FirstDiceThrow = Microsoft.VisualBasic.Right(txt_dice_result.Text, 1)
        CurrentPlayer = CurrentPlayer + 1
        ' With four players, CurrentPlayer becomes 4 after the last throw, which is greater than
        ' Length - 1 = 3, so the round ends.
        If CurrentPlayer > PlayerSequence.Length - 1 Then

            Show_Message("LDO-00003", "", "", "", "", "")
            txt_dice_result.Text = ""
            txt_dice_instruction.Text = ""
            ' The sort runs before CurrentPlayer is reset to 0, so index 0 names the first player
            ' of the reordered sequence.
            SortPlaySequence()
            CurrentPlayer = 0

            'start the game
            GameStage = "Spel Loopt"
            ' Together with GameStage set to "Spel Loopt" just above, this marks the game as
            ' running.
            GameInSession = True

            Show_Message("LDO-00007", "", "", "", "", "")
            txt_dice_result.Text = ""
            txt_dice_instruction.Text = Get_Message("LDO-00005", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")

            ' A human player is only prompted; a computer player's throw is made immediately.
            If PlayerSequence(CurrentPlayer).MyTypeOfPlayer = "Human Opponent" Then
                Show_Message("LDO-00008", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
            Else
                txt_dice_instruction.Text = Get_Message("LDO-00012", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
                Show_Message("LDO-00009", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
                PerformClick4ComputerPlayer()
            End If

        Else
            txt_dice_result.Text = ""
            'get next players attempt to roll a 6
            If PlayerSequence(CurrentPlayer).MyTypeOfPlayer = "Human Opponent" Then
                txt_dice_instruction.Text = Get_Message("LDO-00005", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
                Show_Message("LDO-00010", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
            Else
                txt_dice_instruction.Text = Get_Message("LDO-00011", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
                Show_Message("LDO-00012", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
                PerformClick4ComputerPlayer()
            End If
        End If
        ' Cleared on both paths, so the next throw can be handled once this one is done.
        DiceClickBeingProcessed = False
    End Sub

    ''' <summary>
    ''' Produces a computer player's throw: it stores the value, shows its text and die image, and
    ''' stops the timer. It moves no pawn itself.
    ''' </summary>
    Private Sub PerformClick4ComputerPlayer()
        'ai for dice throw
        Randomize()
        ' Rnd returns a value from 0 up to but not including 1, so the result is always 1 to 6.
        ' For example, Rnd = 0.51 gives 3.06, floored to 3, plus 1 gives 4.
        Dim Oog As Integer = Math.Floor(6 * Rnd()) + 1
        Gegooid = Oog
        txt_dice_result.Text = Get_Message("LDO-00013", PlayerSequence(CurrentPlayer).myAlias, Oog.ToString, "", "", "")
        ' The die faces are copied from image boxes on the graphics form.
        Select Case Oog
            Case 1 : pb_dice.Image = graphics.pb_dice_1.Image
            Case 2 : pb_dice.Image = graphics.pb_dice_2.Image
            Case 3 : pb_dice.Image = graphics.pb_dice_3.Image
            Case 4 : pb_dice.Image = graphics.pb_dice_4.Image
            Case 5 : pb_dice.Image = graphics.pb_dice_5.Image
            Case 6 : pb_dice.Image = graphics.pb_dice_6.Image
        End Select
        Timer.Enabled = False

        If DebugRun Then WriteLog("[PerformClick4ComputerPlayer] " & PlayerSequence(CurrentPlayer).myAlias _
                                  & " threw " & txt_dice_result.Text)
    End Sub

    ''' <summary>
    ''' Moves the current player's first pawn that is still in its base onto that colour's start
    ''' field.
    ''' </summary>
    Private Sub MoveFreePawnFromBase2Start()
        Try
            If DebugRun Then WriteLog("[MoveFreePawnFromBase2Start] top of sub current player" _
                                      & " =" & PlayerSequence(CurrentPlayer).myAlias)
            ' select first available pawn in home in same colour as playerSequence CurrentPlayer
            For x = 0 To Pawns.Length - 1
                ' InStr returns the position of "base" in the location, and any position above
                ' zero counts as true. Pawns are scanned from index 0, so the lowest-indexed
                ' matching pawn is the one moved.
                If Pawns(x).MyColor = PlayerSequence(CurrentPlayer).MyColor And InStr(Pawns(x).MyCurrentLocation, "base") Then
                    Dim myFreePawn As PictureBox = Me.Controls(Pawns(x).MyPicBoxName)
                    ' StartingPoints maps a colour to the control name of its start field;
                    ' MatrixPos4KwadrantMember turns that name into an index into Matrixpos.
                    Dim myStartPoint As String = CType(StartingPoints.item(PlayerSequence(CurrentPlayer).MyColor), String)
                    Dim myStartHomePos As Integer = MatrixPos4KwadrantMember(myStartPoint)
                    Dim FieldOnStart As PictureBox = Me.Controls(myStartPoint)
                    If DebugRun Then WriteLog("[MoveFreePawnFromBase2Start] start in use by " _
                                              & Matrixpos(myStartHomePos).InUseBy)
                    ' An occupied start field is cleared first: its occupant is struck back to its
                    ' base before the freed pawn arrives, and ShootingPawn records the striking
                    ' pawn's index.
                    If Matrixpos(myStartHomePos).InUseBy <> "None" Then
                        ShootingPawn = x
                        Call StrikePawn(myStartHomePos)
                        ' Brought to the front so the moving pawn is drawn above the field and any
                        ' other pawn.
                        myFreePawn.BringToFront()
                        MovePawnFromA2B(myFreePawn, FieldOnStart)
                    Else
                        myFreePawn.BringToFront()
                        MovePawnFromA2B(myFreePawn, FieldOnStart)
                    End If
                    ' Only one pawn is released per six.
                    Exit For
                End If
            Next
            If DebugRun Then WriteLog("[MoveFreePawnFromBase2Start] end of sub")
        Catch ex As Exception
            ' Errors are shown and logged but not rethrown, so PerformMove carries on with its
            ' prompts afterwards.
            MsgBox("[MoveFreePawnFromBase2Start] error: " & ex.Message)
            If DebugRun Then WriteLog("[MoveFreePawnFromBase2Start] error:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the pawn on the given field back to its own base. InUseBy holds the pawn's control
    ''' name, which serves both as the control key and as the key for PawnIndex.
    ''' </summary>
    Private Sub StrikePawn(ByRef iMatrixpos As Integer)
        Show_Message("LDO-00015", Matrixpos(iMatrixpos).InUseBy, "", "", "", "")
        Dim mypawn As PictureBox = TryCast(Me.Controls(Matrixpos(iMatrixpos).InUseBy), PictureBox)
        Dim pawnID As Integer = PawnIndex(Matrixpos(iMatrixpos).InUseBy)
        Dim BaseField As PictureBox = TryCast(Me.Controls(Pawns(pawnID).MyBaseLocation), PictureBox)
        mypawn.BringToFront()
        ' Shoot is applied before the pawn is moved to the base field named by MyBaseLocation.
        Call Shoot(mypawn)
        Call MovePawnFromA2B(mypawn, BaseField)
    End Sub

    ''' <summary>
    ''' Returns the index in Pawns of the pawn to move, or -1 when none can move or an error occurs.
    ''' </summary>
    Private Function PlayerSelectPawn2Move(ByRef Oog As String) As Integer
        Try
            If DebugRun Then WriteLog("[PlayerSelectPawn2Move] starts for " & PlayerSequence(CurrentPlayer).MyColor)
            ' A compulsory move is only logged here; selection still goes ahead.
            If CompulsoryMove Then
                If DebugRun Then WriteLog("[PlayerSelectPawn2Move] CompulsoryMove = True, should not be here")
            End If

            Dim PawnId2Send As Integer = -1
            ' MarkMoveAblePawns returns the number of movable pawns and marks them through
            ' CanMoveThisGo, which the branches below read.
            Dim AantalMoves As Integer = MarkMoveAblePawns(PlayerSequence(CurrentPlayer).MyColor, Oog)
            If DebugRun Then WriteLog("[PlayerSelectPawn2Move] Available Moves=" & AantalMoves)

            Select Case AantalMoves
                ' With no movable pawn the result stays -1, and PerformMove then calls
                ' LooseThisTurn.
                Case 0    ' no available moves for player
                Case AutomaticIfOnlyOneAvailable
                    'automatically move pawn
                    For i = 0 To 15
                        If Pawns(i).MyColor = PlayerSequence(CurrentPlayer).MyColor Then
                            If Pawns(i).CanMoveThisGo = True Then
                                PawnId2Send = i
                                Exit For
                            End If
                        End If
                    Next
                Case Else    ' more than one available move, player select
                    ' A human must click a pawn. This loop keeps the form responsive with DoEvents
                    ' until PawnSelected is set outside this method or the form is disposed.
                    If PlayerSequence(CurrentPlayer).MyTypeOfPlayer = "Human Opponent" Then
                        PawnSelected = False
                        PawnInxClicked = -1
                        Show_Message("LDO-00016", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
                        txt_dice_instruction.Text = Get_Message("LDO-00016", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
                        txt_dice_result.Text = ""
                        If DebugRun Then WriteLog("[PlayerSelectPawn2Move] starting loop to choose a pawn")
                        Dim WaitStart As DateTime = DateTime.Now
                        Dim Waited As TimeSpan = DateTime.Now.Subtract(WaitStart)
                        Do Until PawnSelected = True OrElse Me.IsDisposed
                            Waited = DateTime.Now.Subtract(WaitStart)
                            ' Minutes is the whole-minute part of the wait. At 2:59 it is 2, so
                            ' the message is first set at 3:00 and then reset on every pass; after
                            ' an hour it wraps back to 0.
                            If Waited.Minutes > 2 Then
                                ' no activity, after an idle for two minutes ask for repaint
                                txt_dice_instruction.Text = Get_Message("LDO-00017", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
                            End If
                            Application.DoEvents()
                        Loop
                        ' If the loop ended because the form was disposed, PawnInxClicked may
                        ' still be -1.
                        PawnId2Send = PawnInxClicked
                    Else  ' computer makes choose
                        PawnId2Send = ComputerSelectPawn(AantalMoves)
                    End If
            End Select

            If DebugRun Then WriteLog("[PlayerSelectPawn2Move] ends,PawnId chosen= " & PawnId2Send)
            ' Marks are cleared before returning so the next throw starts with none.
            Call ResetCanMoveThisGo()
            ' ShootingPawn is set even when the result is -1.
            ShootingPawn = PawnId2Send
            Return PawnId2Send
        Catch ex As Exception
            If DebugRun Then WriteLog("[PlayerSelectPawn2Move] error:: " & ex.Message)
            MsgBox("[PlayerSelectPawn2Move] error:: " & ex.Message)
            ' Returning -1 makes the caller treat an error like having no move and lose the turn.
            Return (-1)
        End Try
    End Function

    ''' <summary>
    ''' Applies one throw once the game is running and chooses one of four paths: pass the turn,
    ''' finish a compulsory move, free a pawn with a six, or select and move a pawn.
    ''' </summary>
    Private Sub PerformMove(ByRef Oog As String)

        Dim ShootingPawnId As Integer = -1
        If DebugRun Then WriteLog("[PerformMove] Game running: " & PlayerSequence(CurrentPlayer).myAlias _
                                  & " threw " & Oog)
        Try
            ' With no pawn in the field, only a six can do anything; otherwise the turn passes to
            ' the next player who has not finished.
            If AantalInVeld(PlayerSequence(CurrentPlayer).MyColor) = 0 And CDbl(Oog) <> 6 Then
                Show_Message("LDO-00018", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
                If DebugRun Then WriteLog("[PerformMove] Game running: " & PlayerSequence(CurrentPlayer).myAlias _
                                          & " needed 6 to start a new pawn, next player shoots")
                ' The turn passes without a move; a computer player who is next throws at once.
                CurrentPlayer = NextPlayer(Oog)
                txt_dice_result.Text = ""
                If PlayerSequence(CurrentPlayer).MyTypeOfPlayer = "Human Opponent" Then
                    txt_dice_instruction.Text = Get_Message("LDO-00019", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
                    Show_Message("LDO-00010", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
                Else
                    txt_dice_instruction.Text = Get_Message("LDO-00012", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
                    Show_Message("LDO-00012", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
                    PerformClick4ComputerPlayer()
                End If

            Else
                ' After the compulsory move processing ends here; on a six the same player is
                ' prompted to throw again.
                If CompulsoryMove Then
                    ' Completes the move owed after freeing a pawn. The method then returns
                    ' without the selection below and clears the processing flag on both exits.
                    Call doCompulsoryMove(Oog)
                    If AllPlayersFinisished Then
                        GameStage = "Idle"
                        GameInSession = False
                        DiceClickBeingProcessed = False
                        Exit Sub
                    Else
                        DiceClickBeingProcessed = False
                        Exit Sub
                    End If
                End If

                If DebugRun Then WriteLog("[PerformMove] Game running AantalInBase(PlayerSequence(CurrentPlayer).MyColor= " & CStr(AantalInBase(PlayerSequence(CurrentPlayer).MyColor)))
                ' With no pawn left in base, a six cannot free a pawn, so it is played as an
                ' ordinary move.
                If AantalInBase(PlayerSequence(CurrentPlayer).MyColor) = 0 And CDbl(Oog) = 6 Then
                    PlayerNeedsToSelectedaPawn = True
                    ' The flag is set only around the selection and is cleared afterwards even on
                    ' -1, because PlayerSelectPawn2Move catches its own errors.
                    ShootingPawnId = PlayerSelectPawn2Move(Oog)
                    PlayerNeedsToSelectedaPawn = False

                    If ShootingPawnId = -1 Then
                        Call LooseThisTurn(Oog)
                        If AllPlayersFinisished Then
                            GameStage = "Idle"
                            GameInSession = False
                        End If
                    Else
                        ' doRegularMove may itself set GameStage to "Idle"; the check below only
                        ' marks the game ended when all players have finished.
                        doRegularMove(ShootingPawnId, Oog)
                        If GameStage <> "Idle" Then
                            If AllPlayersFinisished Then
                                GameStage = "Idle"
                                GameInSession = False
                            End If
                        End If
                    End If

                ElseIf CDbl(Oog) = 6 Then
                    ' there is a pawn in the base
                    ' start a pawn and move it to the start

                    'pawn must move forward so there is a compulsory move for this player
                    'The free pawn moves to the start and can be shot on the start
                    If DebugRun Then WriteLog("[PerformMove] Game running: 'same player shoots again and has to move new pawn")
                    ' CompulsoryMove is set before the pawn is freed, and CurrentPlayer is not
                    ' advanced. The same player's next throw therefore takes the doCompulsoryMove
                    ' path above.
                    CompulsoryMove = True
                    If DebugRun Then WriteLog("[PerformMove] Game running: " & PlayerSequence(CurrentPlayer).myAlias _
                                              & " move free pawn from base to start")
                    Show_Message("LDO-00020", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
                    Call MoveFreePawnFromBase2Start()
                    If PlayerSequence(CurrentPlayer).MyTypeOfPlayer = "Human Opponent" Then
                        txt_dice_result.Text = ""
                        txt_dice_instruction.Text = Get_Message("LDO-00021", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
                        Show_Message("LDO-00021", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")


                    Else
                        txt_dice_result.Text = ""
                        txt_dice_instruction.Text = Get_Message("LDO-00021", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
                        Show_Message("LDO-00022", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
                        ' A computer player throws again immediately.
                        PerformClick4ComputerPlayer()
                    End If

                Else
                    ' Reached for a throw of 1 to 5 with at least one pawn in the field, since the
                    ' first branch handled an empty field.
                    If DebugRun Then WriteLog("[PerformMove] Game running: " & PlayerSequence(CurrentPlayer).myAlias _
                                              & " has to choose pawn to move")
                    PlayerNeedsToSelectedaPawn = True
                    ShootingPawnId = PlayerSelectPawn2Move(Oog)
                    PlayerNeedsToSelectedaPawn = False

                    If ShootingPawnId = -1 Then
                        Call LooseThisTurn(Oog)
                        If AllPlayersFinisished Then
                            GameStage = "Idle"
                            GameInSession = False
                        End If
                    Else
                        doRegularMove(ShootingPawnId, Oog)
                        ' Unlike the six branch, an "Idle" stage set by doRegularMove also clears
                        ' GameInSession here.
                        If GameStage = "Idle" Then
                            GameInSession = False
                        Else
                            If AllPlayersFinisished Then
                                GameStage = "Idle"
                                GameInSession = False
                            End If
                        End If
                    End If
                End If
            End If
            ' Cleared after every path that did not return early; the catch clears it too, so a
            ' failed throw does not block the next one.
            DiceClickBeingProcessed = False
        Catch ex As Exception
            If DebugRun Then WriteLog("PeformMove] error: " & ex.Message)
            MsgBox("PeformMove] error: " & ex.Message)
            DiceClickBeingProcessed = False
        End Try
    End Sub

    ''' <summary>
    ''' Prompts whoever is now CurrentPlayer: a human is asked to throw, while a computer player
    ''' throws immediately.
    ''' </summary>
    Public Sub PrepareOrPerformNextMove()

        If DebugRun Then WriteLog("[PrepareOrPerformNextMove] start")
        txt_dice_result.Text = ""
        If PlayerSequence(CurrentPlayer).MyTypeOfPlayer = "Human Opponent" Then
            If DebugRun Then WriteLog("[PrepareOrPerformNextMove] Human Opponent next " & PlayerSequence(CurrentPlayer).myAlias)
            txt_dice_instruction.Text = Get_Message("LDO-00005", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
            Show_Message("LDO-00010", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")

        Else
            txt_dice_instruction.Text = Get_Message("LDO-00011", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
            If DebugRun Then WriteLog("[PrepareOrPerformNextMove] Computer Opponent next " & PlayerSequence(CurrentPlayer).myAlias)
            Show_Message("LDO-00012", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
            PerformClick4ComputerPlayer()

        End If
        If DebugRun Then WriteLog("[PrepareOrPerformNextMove] ends")
    End Sub

    ''' <summary>
    ''' Ends the current player's turn without a move and hands the turn to the next player.
    ''' </summary>
    Private Sub LooseThisTurn(ByVal Oog As String)
        If DebugRun Then WriteLog("LooseThisTurn] " & PlayerSequence(CurrentPlayer).myAlias _
                                  & ":no pawns can move " & Oog & " places")
        Show_Message("LDO-00023", PlayerSequence(CurrentPlayer).myAlias, Oog, "", "", "")
        ' Oog is converted to a number for NextPlayer; for example, "3" becomes 3.
        CurrentPlayer = NextPlayer(CInt(Oog))
        If AllPlayersFinisished = True Then
            ' When every player has finished, no one is prompted, and CompulsoryMove is left as it
            ' was.
            Exit Sub
        End If
        PrepareOrPerformNextMove()
        ' Cleared only after the next player has been prompted, and even if that player is a
        ' computer that has already thrown.
        CompulsoryMove = False
    End Sub

End Class
End Namespace
