' Drives the dice and the debug field inspector on the game form. A click on the die either runs
' the new-game setup or starts Timer. Timer_Tick draws the throw, applies the forced-six rule and
' writes the result text. That write raises txt_dice_result_TextChanged, which reads the last
' digit and passes it to BepalenVolgorde or PerformMove, depending on GameStage. An empty
' txt_dice_instruction means no turn is waiting, and each handler checks it first. The flags
' PawnIsMoving, PawnSelected and DiceClickBeingProcessed and the shared Timer also gate each step.
' Right-clicking fields c0 to c4 in DebugRun shows what the board holds there.
Option Explicit On
Imports System.Speech.Synthesis
Imports System.Resources

Namespace Quatevik
Partial Public Class Quatevik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serves as both the new-game button and the roll button; it never draws a number itself, it
    ''' only starts Timer, and the throw happens in Timer_Tick.
    ''' </summary>
    Private Sub pb_dice_Click(sender As Object, e As EventArgs) Handles pb_dice.Click

        ' An empty instruction text means no turn is waiting; only in stage "Idle" does that lead
        ' into setup, while in any other stage the click falls through to the roll logic below
        ' with Timer already stopped.
        If txt_dice_instruction.Text = "" Then
            'stop de timer
            Timer.Enabled = False
            'waarschuwing spel reset 
            If GameStage = "Idle" Then
                ' GameInSession is cleared before the question is asked, so it stays False even
                ' when the player answers No.
                GameInSession = False
                Dim MsgBoxResponse As MsgBoxResult
                ' The Yes/No box confirms a reset of the running game; any answer other than Yes
                ' leaves the board untouched and returns.
                MsgBoxResponse = MsgBox(frmTalen.Get_Message("LDO-00027", "", "", "", "", ""), _
                                        MsgBoxStyle.YesNo + MsgBoxStyle.Question, _
                                        frmTalen.Get_Message("LDO-00028", "", "", "", "", ""))
                'Nee
                If MsgBoxResponse <> MsgBoxResult.Yes Then
                    'reset timer
                    Timer.Enabled = False
                    Exit Sub

                End If

                'Ja
                Resetgame()
                ' History and both dice texts are emptied before setup; clearing txt_dice_result
                ' raises its TextChanged, which stops at once on empty text.
                lst_history.Items.Clear()
                ' CancelWasPressed is reset before ShowDialog, so the value read after the modal
                ' dialog closes reflects only this setup run.
                CancelWasPressed = False
                txt_dice_result.Text = ""
                txt_dice_instruction.Text = ""
                SetUpGame.ShowDialog()
                If CancelWasPressed Then
                    ' On cancel the instruction text stays empty, so no throw can be processed
                    ' until a later setup finishes.
                    frmTalen.Show_Message("LDO-00001", "", "", "", "", "")
                    CancelWasPressed = False
                Else
                    ' Resetgame runs again after the dialog, so it works with the values the setup
                    ' just chose.
                    Resetgame()
                    ' With two or more players the game first settles the turn order, and throws
                    ' go to BepalenVolgorde; a single player starts in "Spel Loopt" straight away,
                    ' where throws go to PerformMove and GameInSession becomes True.
                    If AantalSpelers > 1 Then
                        GameStage = "Bepalen Volgorde"
                        grp_dice.Enabled = True
                        GameInSession = False
                        frmTalen.Show_Message("LDO-00002", "", "", "", "", "")
                        frmTalen.Show_Message("LDO-00003", "", "", "", "", "")
                    Else
                        GameStage = "Spel Loopt"
                        grp_dice.Enabled = True
                        GameInSession = True
                        frmTalen.Show_Message("LDO-00004", AantalSpelers.ToString(), "", "", "", "")
                    End If
                    ' Filling the instruction text is what arms the die, since Timer_Tick and
                    ' TextChanged both bail out while it is empty; CurrentPlayer must index a
                    ' filled PlayerSequence entry after Resetgame.
                    txt_dice_instruction.Text = frmTalen.Get_Message("LDO-00005", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
                    txt_dice_result.Text = ""
                    ' LDO-99999 takes the instruction text as its argument, so the same prompt is
                    ' also shown as a message.
                    frmTalen.Show_Message("LDO-99999", txt_dice_instruction.Text, "", "", "", "")
                End If
                ' The setup path ends without setting DiceClickBeingProcessed or starting Timer,
                ' so the first throw needs another click.
                Exit Sub
            End If
        End If

        ' Re-entry guard: a click while the flag is True returns at once, and this handler only
        ' ever sets it, never clears it.
        If DiceClickBeingProcessed = True Then
            Exit Sub
        Else
            ' Once marked, the click either stops Timer while a pawn is still moving, or shows the
            ' animated die and starts Timer so the next tick makes the throw.
            DiceClickBeingProcessed = True
        End If

        'kijk of er een Pawn beweegt
        If PawnIsMoving = True Then
            'stop de timer
            Timer.Enabled = False
        Else

            'plaats dice gif 
            pb_dice.Image = graphics.dice_gif.Image
            'start timer
            Timer.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Each tick is at most one throw: every exit path, including the error path, disables Timer,
    ''' so a new throw needs Timer to be enabled again.
    ''' </summary>
    Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer.Tick

        ' Gooi holds the face value, always 1 to 6 once drawn.
        Dim Gooi As Integer

        ' Any exception is logged when DebugRun is set, shown in a message box and stops Timer, so
        ' the same error does not repeat on every tick.
        Try

            ' dit is het spel instructie tekst
            ' als deze leeg is wacht het spel nog op het begin commando

            If txt_dice_instruction.Text = "" Then
                If DebugRun = True Then WriteLog("[Timer_Tick] gaat af voor myAlias=" & PlayerSequence(CurrentPlayer).myAlias & " myType=" & PlayerSequence(CurrentPlayer).MyTypeOfPlayer)
                If DebugRun = True Then WriteLog("[Timer_Tick] instructie tekst Is leeg en timer moet niet afgaan, Exit Sub" & PlayerSequence(CurrentPlayer).myAlias)

                'de timer moet hier niet afgaan
                'stop de timer
                Timer.Enabled = False
                ' No turn is waiting, so the tick is dropped instead of producing a throw nobody
                ' asked for.
                Exit Sub

            End If


            'kijk of er een Pawn beweegt
            If PawnIsMoving = True Then
                If DebugRun = True Then WriteLog("[Timer_Tick] gaat af voor myAlias=" & PlayerSequence(CurrentPlayer).myAlias & " myType=" & PlayerSequence(CurrentPlayer).MyTypeOfPlayer)
                If DebugRun = True Then WriteLog("[Timer_Tick] er Is een Pawn moving en timer moet niet afgaan, Exit Sub" & PlayerSequence(CurrentPlayer).myAlias)
                'stop de timer
                Timer.Enabled = False
                ' A throw during pawn movement would start a second move on top of the first, so
                ' the tick is dropped.
                Exit Sub

            End If

            ' With PawnSelected False the game is waiting for a pawn selection, and no throw is
            ' made until that happens.
            If PawnSelected = False Then
                If DebugRun = True Then WriteLog("[Timer_Tick] gaat af voor myAlias=" & PlayerSequence(CurrentPlayer).myAlias & " myType=" & PlayerSequence(CurrentPlayer).MyTypeOfPlayer)
                If DebugRun = True Then WriteLog("[Timer_Tick] men wacht op een Pawn selectie en timer moet niet afgaan, Exit Sub" & PlayerSequence(CurrentPlayer).myAlias)
                'stop de timer
                Timer.Enabled = False
                Exit Sub
            End If

            ' Randomize reseeds the generator from the system timer before each throw.
            Randomize()
            If DebugRun = True Then WriteLog("[Timer_Tick] gaat af voor myAlias=" & PlayerSequence(CurrentPlayer).myAlias & " myType=" & PlayerSequence(CurrentPlayer).MyTypeOfPlayer)
            ' Rnd returns a value in [0,1), so 6*Rnd() floors to 0 to 5 and the +1 gives 1 to 6;
            ' for example Rnd() = 0.72 gives Floor(4.32) + 1 = 5.
            Gooi = CInt(Math.Floor(6 * Rnd())) + 1

            ' Forced-six rule: while the game runs and TotaalInVeld() is 0, each throw counts
            ' toward MaxTriesForSix; with a maximum of 3 and the counter at 0, the first two
            ' throws stay random and the third becomes 6. Because And evaluates both sides,
            ' TotaalInVeld() is called in every stage.
            If GameStage = "Spel Loopt" And TotaalInVeld() = 0 And TriesforSixCounter < MaxTriesForSix Then

                'wait for max tries for a 6  
                'gebeurd dit niet geef een 6
                TriesforSixCounter = TriesforSixCounter + 1
                ' The counter is raised before the test, so the six is forced on the
                ' MaxTriesForSix-th counted throw itself.
                If TriesforSixCounter >= MaxTriesForSix Then
                    If DebugRun = True Then WriteLog("[Timer_Tick] waiting too Long For six, giving it away")
                    Gooi = 6
                End If
            End If
            ' Gegooid takes the throw as played, the forced six included; Spreek redraws the die
            ' from it.
            Gegooid = Gooi


            ' Replaces the animated gif with the still face; every value Gooi can hold has a Case
            ' here.
            Select Case Gooi
                Case 1
                    pb_dice.Image = graphics.pb_dice_1.Image
                Case 2
                    pb_dice.Image = graphics.pb_dice_2.Image
                Case 3
                    pb_dice.Image = graphics.pb_dice_3.Image
                Case 4
                    pb_dice.Image = graphics.pb_dice_4.Image
                Case 5
                    pb_dice.Image = graphics.pb_dice_5.Image
                Case 6
                    pb_dice.Image = graphics.pb_dice_6.Image

            End Select

            ' Assigning this text hands off to txt_dice_result_TextChanged, which runs before this
            ' line returns and reads the last character as the throw, so LDO-00014 must end with
            ' the number; TextChanged fires only when the new text differs from the current one.
            txt_dice_result.Text = frmTalen.Get_Message("LDO-00014", PlayerSequence(CurrentPlayer).myAlias, Gooi.ToString(), "", "", "")


            'stop de timer
            Timer.Enabled = False

        Catch ex As Exception
            ' The error text goes to the log only in debug runs, but the message box below is
            ' shown in every run.
            If DebugRun = True Then WriteLog("[Timer-Tick] Error:    " & ex.Message)
            MsgBox("[Timer-Tick] error:" & ex.Message)
            'stop de timer
            Timer.Enabled = False

        End Try

    End Sub

    ''' <summary>
    ''' Turns a shown throw into game action; it runs for every change of the result text, including
    ''' the clears done elsewhere on this form.
    ''' </summary>
    Private Sub txt_dice_result_TextChanged(sender As Object, e As EventArgs) Handles txt_dice_result.TextChanged

        Dim moves2Make As String = ""

        'extracteer het laatste cijfer
        If txt_dice_result.Text = "" Then
            ' Empty text is the cleared state and must never be treated as a throw.
            Exit Sub
        End If

        If txt_dice_instruction.Text = "" Then
            'instructie is leeg
            'ook het dice resultaat
            txt_dice_result.Text = ""
            ' A result without a waiting turn is thrown away; clearing it re-enters this handler,
            ' which then stops at the empty check above.
            Exit Sub
        End If

        ' Right takes only the last character, so just one digit is passed on, which always fits a
        ' 1 to 6 throw; moves2Make stays a string for both callees.
        moves2Make = moves2Make & Microsoft.VisualBasic.Right(txt_dice_result.Text, 1)

        'stop de timer
        Timer.Enabled = False
        ' DoEvents runs pending window messages, such as painting the new face, before the move;
        ' other handlers may run during it, hence Timer is disabled again right after.
        Application.DoEvents()

        'stop de timer
        Timer.Enabled = False

        ' Only these two stages act on a throw; in any other stage the digit is read and ignored.
        Select Case GameStage

        'first pass 
            Case "Bepalen Volgorde"
                ' While the turn order is being decided, the digit goes to BepalenVolgorde without
                ' any message.
                BepalenVolgorde(moves2Make)

            Case "Spel Loopt"

                ' Announces player and number before PerformMove moves a pawn.
                frmTalen.Show_Message("LDO-00006", PlayerSequence(CurrentPlayer).myAlias, moves2Make, "", "", "")
                PerformMove(moves2Make)

        End Select

    End Sub

    ''' <summary>
    ''' Debug-only field inspector: a right-click while DebugRun is True shows a summary of the
    ''' board field behind this PictureBox; any other click does nothing here.
    ''' </summary>
    Private Sub c0_MouseDown(ByVal sender As Object, _
       ByVal e As System.Windows.Forms.MouseEventArgs) _
       Handles c0.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then  'toon info bij een rechter muis actie

            With DirectCast(sender, PictureBox)
                ' The PictureBox Tag is the key: MatrixPos4KwadrantMember maps it to an index into
                ' Matrixpos, and the same Tag keys the two owner dictionaries below.
                Dim iMatrix As Long = MatrixPos4KwadrantMember(CStr(.Tag))
                Dim infoBox As String = ""

                infoBox = "Field info: " & .Tag & Chr(10)

                ' Only HomeEntryPoint and StartingPoint fields have an owner, so the dictionaries
                ' are read only for those two types and other fields need no entry there.
                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.Item(.Tag) & Chr(10)
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.Item(.Tag) & Chr(10)

                Else
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)

                End If
                infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy


                'toon pawn info
                If Not Matrixpos(iMatrix).InUseBy = "None" Then

                    ' InUseBy holds either "None" or a pawn MyTag; every pawn with a matching
                    ' MyTag is appended, so two pawns sharing a tag would both be listed.
                    For Each pawn As PawnRecord In Pawns

                        If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then

                            infoBox = infoBox & "PawnInfo:" & Chr(10)

                            infoBox = infoBox & "My Alias: " & pawn.MyAlias & Chr(10)
                            infoBox = infoBox & "My Color: " & pawn.MyColor & Chr(10)
                            infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & Chr(10)
                            infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & Chr(10)
                            infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & Chr(10)
                            infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer

                        End If

                    Next
                End If

                ' Modal OK box; nothing else on the form responds until it is closed.
                MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
            End With

        End If
    End Sub

    ''' <summary>
    ''' Same inspector as for c0, applied to field c1; the steps match c0 line for line, so a change
    ''' to one handler belongs in all five.
    ''' </summary>
    Private Sub c1_MouseDown(ByVal sender As Object, _
       ByVal e As System.Windows.Forms.MouseEventArgs) _
       Handles c1.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then  'toon info bij een rechter muis actie

            With DirectCast(sender, PictureBox)
                ' c1's Tag must be a key that MatrixPos4KwadrantMember knows, or the Matrixpos
                ' lookup has no valid index.
                Dim iMatrix As Long = MatrixPos4KwadrantMember(CStr(.Tag))
                Dim infoBox As String = ""

                infoBox = "Field info: " & .Tag & Chr(10)

                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    ' For an owned field, Item(.Tag) needs c1's Tag in the dictionary that matches
                    ' its field type.
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.Item(.Tag) & Chr(10)
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.Item(.Tag) & Chr(10)

                Else
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)

                End If
                infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy


                'toon pawn info
                If Not Matrixpos(iMatrix).InUseBy = "None" Then

                    ' Scans all of Pawns instead of stopping at the first match.
                    For Each pawn As PawnRecord In Pawns

                        If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then

                            infoBox = infoBox & "PawnInfo:" & Chr(10)

                            infoBox = infoBox & "My Alias: " & pawn.MyAlias & Chr(10)
                            infoBox = infoBox & "My Color: " & pawn.MyColor & Chr(10)
                            infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & Chr(10)
                            infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & Chr(10)
                            infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & Chr(10)
                            infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer

                        End If

                    Next
                End If

                MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
            End With

        End If
    End Sub


    ''' <summary>
    ''' Inspector for field c2, identical in logic to the c0 handler.
    ''' </summary>
    Private Sub c2_MouseDown(ByVal sender As Object, _
   ByVal e As System.Windows.Forms.MouseEventArgs) _
   Handles c2.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then  'toon info bij een rechter muis actie

            With DirectCast(sender, PictureBox)
                ' The index comes from c2's Tag, the same string later used as the dictionary key.
                Dim iMatrix As Long = MatrixPos4KwadrantMember(CStr(.Tag))
                Dim infoBox As String = ""

                infoBox = "Field info: " & .Tag & Chr(10)

                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.Item(.Tag) & Chr(10)
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.Item(.Tag) & Chr(10)

                Else
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)

                End If
                infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy


                'toon pawn info
                If Not Matrixpos(iMatrix).InUseBy = "None" Then

                    ' Pawn details are added only when the field is occupied, matched on MyTag.
                    For Each pawn As PawnRecord In Pawns

                        If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then

                            infoBox = infoBox & "PawnInfo:" & Chr(10)

                            infoBox = infoBox & "My Alias: " & pawn.MyAlias & Chr(10)
                            infoBox = infoBox & "My Color: " & pawn.MyColor & Chr(10)
                            infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & Chr(10)
                            infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & Chr(10)
                            infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & Chr(10)
                            infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer

                        End If

                    Next
                End If

                MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
            End With

        End If
    End Sub

    ''' <summary>
    ''' Inspector for field c3; only the control in the Handles clause differs from c0.
    ''' </summary>
    Private Sub c3_MouseDown(ByVal sender As Object, _
 ByVal e As System.Windows.Forms.MouseEventArgs) _
 Handles c3.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then  'toon info bij een rechter muis actie

            With DirectCast(sender, PictureBox)
                ' Board data is read through the index that c3's Tag maps to.
                Dim iMatrix As Long = MatrixPos4KwadrantMember(CStr(.Tag))
                Dim infoBox As String = ""

                infoBox = "Field info: " & .Tag & Chr(10)

                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.Item(.Tag) & Chr(10)
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.Item(.Tag) & Chr(10)

                Else
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)

                End If
                infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy


                'toon pawn info
                If Not Matrixpos(iMatrix).InUseBy = "None" Then

                    ' Each matching pawn adds its alias, color, base, current location, picture
                    ' name and player type.
                    For Each pawn As PawnRecord In Pawns

                        If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then

                            infoBox = infoBox & "PawnInfo:" & Chr(10)

                            infoBox = infoBox & "My Alias: " & pawn.MyAlias & Chr(10)
                            infoBox = infoBox & "My Color: " & pawn.MyColor & Chr(10)
                            infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & Chr(10)
                            infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & Chr(10)
                            infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & Chr(10)
                            infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer

                        End If

                    Next
                End If

                MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
            End With

        End If
    End Sub
    ''' <summary>
    ''' Inspector for field c4, the last of the five identical right-click handlers.
    ''' </summary>
    Private Sub c4_MouseDown(ByVal sender As Object, _
 ByVal e As System.Windows.Forms.MouseEventArgs) _
 Handles c4.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then  'toon info bij een rechter muis actie

            With DirectCast(sender, PictureBox)
                ' As in the other four, c4's Tag drives both the Matrixpos index and the owner
                ' lookups.
                Dim iMatrix As Long = MatrixPos4KwadrantMember(CStr(.Tag))
                Dim infoBox As String = ""

                infoBox = "Field info: " & .Tag & Chr(10)

                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.Item(.Tag) & Chr(10)
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.Item(.Tag) & Chr(10)

                Else
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)

                End If
                infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy


                'toon pawn info
                If Not Matrixpos(iMatrix).InUseBy = "None" Then

                    ' Every pawn whose MyTag equals the field's InUseBy is listed.
                    For Each pawn As PawnRecord In Pawns

                        If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then

                            infoBox = infoBox & "PawnInfo:" & Chr(10)

                            infoBox = infoBox & "My Alias: " & pawn.MyAlias & Chr(10)
                            infoBox = infoBox & "My Color: " & pawn.MyColor & Chr(10)
                            infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & Chr(10)
                            infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & Chr(10)
                            infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & Chr(10)
                            infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer

                        End If

                    Next
                End If

                ' Shows the assembled text; Chr(10) separates the lines in the box.
                MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
            End With

        End If
    End Sub

End Class


#Region "Do All not part of form"

#End Region
End Namespace
