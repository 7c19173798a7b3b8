' Moves pawns on the board form: picking a pawn with the mouse, carrying out a normal or
' compulsory move for a die result, and animating a bullet when a pawn is struck.
' SetSelectPawnToegestaanJN decides whether a pawn's picture box may be chosen and attaches
' focuskader to it, and focuskader_MouseDown then records the chosen pawn in Init. doRegularMove
' and doCompulsoryMove both work out a destination picture box, call StrikePawn on any occupant
' and move with MovePawnFromA2B. Each then either ends the game or passes the turn through
' NextPlayer and PrepareOrPerformNextMove. Shared state lives in Init: square occupancy by tag in
' Matrixpos, Pawns, CurrentPlayer, CompulsoryMove, ShootingPawn and ZetMetMuisToegestaan.
Option Explicit On
Imports System.Math
Imports System.Threading
Namespace Quatevik
Partial Public Class Quatevik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Decides whether the pawn shown in picture box p may be moved by mouse now, and sets the
    ''' focus frame and cursor to match. The pawn is identified by its Tag, searched first on the 40
    ''' board squares in Init.Matrixpos, then on the home squares of the current player's colour.
    ''' </summary>
    Private Sub SetSelectPawnToegestaanJN(ByVal p As PictureBox)


        Try

            Dim BronPos As Integer = -1
            Dim BronPawn As Integer = -1
            Dim kleur As String = Init.PlayerSequence(Init.CurrentPlayer).MyColor
            Dim myPawn As String = ""

            ' Outside the selection phase nothing changes, including the cursor and
            ' ZetMetMuisToegestaan.
            If Not Init.PlayerNeedsToSelectedaPawn Then Exit Sub


            'Find the index of the pawn to be moved
            For i = 0 To 39
                If Init.Matrixpos(i).InUseBy = p.Tag Then
                    BronPos = i
                    Exit For
                End If
            Next

            If BronPos >= 0 Then
                myPawn = Init.Matrixpos(BronPos).InUseBy

            Else
                'During the start of the game, pawns are almost always not on the matrix ...
                Select Case kleur
                    ' Each branch starts from "None" and takes the tag only if a home square of
                    ' the current colour holds it, so an off-board pawn of another colour stays
                    ' "None". For a colour outside these four, myPawn stays the empty string and
                    ' skips the "None" exit below.
                    Case "Red"
                        myPawn = "None"
                        For Each myHome In Init.RedHome
                            If myHome.InUseBy = p.Tag Then
                                myPawn = p.Tag
                            End If
                        Next
                    Case "Blue"
                        myPawn = "None"
                        For Each myHome In Init.BlueHome
                            If myHome.InUseBy = p.Tag Then
                                myPawn = p.Tag
                            End If
                        Next
                    Case "Green"
                        myPawn = "None"
                        For Each myHome In Init.GreenHome
                            If myHome.InUseBy = p.Tag Then
                                myPawn = p.Tag
                            End If
                        Next
                    Case "Black"
                        myPawn = "None"
                        For Each myHome In Init.BlackHome
                            If myHome.InUseBy = p.Tag Then
                                myPawn = p.Tag
                            End If
                        Next
                End Select
            End If

            ' A pawn that cannot be chosen hides the frame and blocks mouse moves, so
            ' focuskader_MouseDown ignores clicks.
            If myPawn = "None" Then
                focuskader.Visible = False
                Me.Cursor = DefaultCursor
                Init.ZetMetMuisToegestaan = False
                Exit Sub
            End If
            BronPawn = PawnIndex(myPawn)

            ' The pawn's CanMoveThisGo flag chooses between the pointer cursor with the frame and
            ' the no-go cursor.
            If Init.Pawns(BronPawn).CanMoveThisGo Then
                Me.Cursor = Init.AanWijzer
                ' Making p the frame's parent at (0,0) lets focuskader_MouseDown read the pawn
                ' back from focuskader.Parent.Tag.
                focuskader.Parent = p
                focuskader.Top = 0
                focuskader.Left = 0
                focuskader.BackColor = Color.Transparent
                focuskader.BringToFront()
                focuskader.Visible = True
                Init.ZetMetMuisToegestaan = True

            Else
                Me.Cursor = Init.Nogo_AanWijzer
                focuskader.Visible = False
                Init.ZetMetMuisToegestaan = False

            End If

        Catch ex As Exception

            If Init.DebugRun Then WriteLog("[SetSelectPawnToegestaanJN] error: " & ex.Message)
            MsgBox("[SetSelectPawnToegestaanJN] error: " & ex.Message)
            ' Any failure leaves mouse moves disallowed.
            Init.ZetMetMuisToegestaan = False

        End Try
    End Sub

    ''' <summary>
    ''' Carries out die result Oog for pawn Pawn2Move. Oog goes through CInt, so non-numeric text
    ''' raises and ends in the Catch message box.
    ''' </summary>
    Private Sub doRegularMove(ByRef Pawn2Move As Integer, ByRef Oog As String)

        Dim Bestemming As String
        ' Only a starting value; each branch below supplies the real destination, the home branch
        ' through the CanBringPawnHome argument.
        Dim BestemmingPicBox As New PictureBox
        Dim BronPos As Integer
        Dim BronPicBox As PictureBox

        Try
            If Init.DebugRun Then WriteLog("[doRegularMove] start")


            ' A result of -1 is taken as the pawn being off the board, in its home.
            BronPos = MatrixPos4KwadrantMember(Init.Pawns(Pawn2Move).MyCurrentLocation)
            BronPicBox = CType(Controls(Init.Pawns(Pawn2Move).MyPicBoxName), PictureBox)

            'do we reach the home or should we look further
            If BronPos <> -1 Then
                If CanBringPawnHome(Init.Pawns(Pawn2Move).MyColor, BronPos, Oog, BestemmingPicBox) Then
                    'We reach home!

                    If Init.DebugRun Then WriteLog("[doRegularMove] Next point to go is home point " & BestemmingPicBox.Name)
                    ' Setting -1 marks a move into home, so the occupancy check and StrikePawn
                    ' below are skipped.
                    BronPos = -1
                Else

                    'checking from matrix before we home or the point we reach is not possible
                    Bestemming = MatrixNumberNextPosition(BronPos, CInt(Oog))
                    BestemmingPicBox = CType(Controls(Bestemming), PictureBox)
                    ' BronPos now holds the destination square's index, which the occupancy check
                    ' uses.
                    BronPos = MatrixPos4KwadrantMember(Bestemming)
                    If Init.DebugRun Then WriteLog("[doRegularMove] Next point to go " & Bestemming)
                End If


            Else
                'we only leave home at the start
                BestemmingPicBox = CType(Controls(NewHomePosition(Init.Pawns(Pawn2Move).MyColor, Oog, Pawn2Move)), PictureBox)

            End If

            'Are we moving from or to home ?
            If BronPos = -1 Then
                BronPicBox.BringToFront()
                Call MovePawnFromA2B(BronPicBox, BestemmingPicBox)

            Else

                'can we land on the next point ?
                If Init.Matrixpos(BronPos).InUseBy <> "None" Then
                    If Init.DebugRun Then WriteLog("[doRegularMove] In use by " & Init.Matrixpos(BronPos).InUseBy)

                    ' StrikePawn runs before the move, so the occupant is handled before the
                    ' moving pawn arrives.
                    StrikePawn(BronPos)

                    BronPicBox.BringToFront()
                    Call MovePawnFromA2B(BronPicBox, BestemmingPicBox)

                Else
                    If Init.DebugRun Then WriteLog("[doRegularMove] nextpoint vrij ")
                    BronPicBox.BringToFront()
                    Call MovePawnFromA2B(BronPicBox, BestemmingPicBox)

                End If


            End If

            ' On a win the session ends and the method returns without changing CurrentPlayer.
            If doWeHaveaWinner() Then
                Init.GameStage = "Idle"
                Init.GameInSession = False
                txt_dice_instruction.Text = ""
                txt_dice_result.Text = ""
                Init.CompulsoryMove = False
                frmTalen.Show_Message("LDO-00036", "", "", "", "", "") 'Game over
                Exit Sub

            End If

            ' NextPlayer receives the die result, so who plays next can depend on it.
            Init.CurrentPlayer = NextPlayer(Oog)

            ' Once every player has finished, no next move is prepared.
            If Init.AllPlayersFinisished Then Exit Sub
            ' When now, the current operator is getting the Compulsory move ...
            Init.CompulsoryMove = False
            Call PrepareOrPerformNextMove()
            If Init.DebugRun Then WriteLog("[doRegularMove] einde")

        Catch ex As Exception

            If Init.DebugRun Then WriteLog("[doRegularMove] error: " & ex.Message)
            MsgBox("[doRegularMove] error: " & ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Moves the pawn standing on the current player's starting point by Oog squares; no pawn
    ''' choice is involved.
    ''' </summary>
    Private Sub doCompulsoryMove(ByRef Oog As String)
        Dim Bron As String
        Dim BronPos As Integer
        Dim BronPawn As Integer
        Dim Bestemming As String
        Dim BronPicBox As PictureBox
        Dim bestemmingPicBox As PictureBox

        '  1. find the location of the VAST pion
        '  2. find the position of next location

        '  3. Does this location have a pawn in place
        '      A. if so: kill that pawn
        '      b. if not, move the pawn to that place
        If Init.DebugRun Then WriteLog("[doCompulsoryMove] afhandelen Compulsory Move ")
        Try
            ' StartingPoints is indexed by colour and yields the name of that colour's starting
            ' square.
            Bron = Init.StartingPoints(Init.PlayerSequence(Init.CurrentPlayer).MyColor)
            BronPos = MatrixPos4KwadrantMember(Bron)
            ' The pawn on the starting square is the one forced to move; its index is kept for the
            ' bullet animation.
            BronPawn = PawnIndex(Init.Matrixpos(BronPos).InUseBy)
            Bestemming = MatrixNumberNextPosition(BronPos, CInt(Oog))
            ' The pawn's picture box is found by the tag stored on the square, so control names
            ' must equal pawn tags.
            BronPicBox = CType(Controls(Init.Matrixpos(BronPos).InUseBy), PictureBox)
            bestemmingPicBox = CType(Controls(Bestemming), PictureBox)
            ' BronPos is reused from here on for the destination index.
            BronPos = MatrixPos4KwadrantMember(Bestemming)
            If Init.DebugRun Then WriteLog("[doCompulsoryMove] Compulsory Move: Next point to go " & Bestemming)

            If Init.Matrixpos(BronPos).InUseBy <> "None" Then
                If Init.DebugRun Then WriteLog("[doCompulsoryMove] Compulsory Move: In use by " & Init.Matrixpos(BronPos).InUseBy)

                ' ShootingPawn tells Shoot where the bullet starts; Shoot resets it to -1 when
                ' finished.
                Init.ShootingPawn = BronPawn
                StrikePawn(BronPos)

                BronPicBox.BringToFront()
                Call MovePawnFromA2B(BronPicBox, bestemmingPicBox)

            Else
                If Init.DebugRun Then WriteLog("[doCompulsoryMove] Compulsory Move: Next Point is vrij ")
                ' These checks only log; a Nothing box still fails at BringToFront and ends in the
                ' Catch.
                If Not IsNothing(BronPicBox) Then
                    If Init.DebugRun Then WriteLog("[doCompulsoryMove] Bron=" & BronPicBox.Name)
                Else
                    If Init.DebugRun Then WriteLog("[doCompulsoryMove] Bron= Nothing")
                End If

                If Not IsNothing(bestemmingPicBox) Then
                    If Init.DebugRun Then WriteLog("[doCompulsoryMove] Bestemming=" & bestemmingPicBox.Name)
                Else
                    If Init.DebugRun Then WriteLog("[doCompulsoryMove] Bestemming= Nothing")
                End If

                BronPicBox.BringToFront()
                Call MovePawnFromA2B(BronPicBox, bestemmingPicBox)
            End If

            ' Cleared before the winner check, so the flag is off even when the game ends here.
            Init.CompulsoryMove = False

            If doWeHaveaWinner() Then
                Init.GameStage = "Idle"
                Init.GameInSession = False
                txt_dice_instruction.Text = ""
                txt_dice_result.Text = ""
                frmTalen.Show_Message("LDO-00036", "", "", "", "", "") 'Game over
                ' Unlike doRegularMove, game over here also releases the dice-click flag and stops
                ' Timer.
                Init.DiceClickBeingProcessed = False
                Timer.Enabled = False
                Exit Sub

            End If

            Init.CurrentPlayer = NextPlayer(Oog)
            If Init.AllPlayersFinisished Then Exit Sub

            ' When now, the current operator is getting the Compulsory move ...
            Call PrepareOrPerformNextMove()


        Catch ex As Exception

            If Init.DebugRun Then WriteLog("[doCompulsoryMove] error: " & ex.Message)
            MsgBox("[doCompulsoryMove] error: " & ex.Message)

        End Try


    End Sub


    ''' <summary>
    ''' Entering the form background restores the default cursor, so the pointer or no-go cursor
    ''' from pawn selection does not linger.
    ''' </summary>
    Private Sub Quatevik_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The dice group resets the cursor the same way.
    ''' </summary>
    Private Sub grp_dice_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles grp_dice.MouseEnter
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' The speech group resets the cursor the same way.
    ''' </summary>
    Private Sub grp_speech_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles grp_speech.MouseEnter
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub Quatevik_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' F1 opens help through the menu handler, passing Nothing as its event arguments.
        If e.KeyCode = Keys.F1 Then Call mnuHelp_Click(Me, Nothing)


    End Sub

    Private Sub btn_test_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_test.Click

        ' The user's speech setting is saved so the test message runs with speech forced on, then
        ' the setting is restored.
        Dim speechOnOff As Boolean = chk_speech.Checked

        If Not chk_speech.Checked Then chk_speech.Checked = True

        frmTalen.Show_Message("LDO-00000", "", "", "", "", "")
        chk_speech.Checked = speechOnOff


    End Sub

    Private Sub btn_clear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_clear.Click
        lst_history.Items.Clear()
    End Sub

    ''' <summary>
    ''' Animates pb_bullet from the pawn in Init.ShootingPawn to Bestemming, blocking the UI thread
    ''' while it moves.
    ''' </summary>
    Public Sub Shoot(ByRef Bestemming As PictureBox)
        'Move the bullet from pawn to pawn

        Try
            ' Nothing happens unless a shooter has been set, as doCompulsoryMove does before
            ' StrikePawn.
            If Init.ShootingPawn = -1 Then Exit Sub

            If Init.DebugRun Then WriteLog("[Shoot] top Bron=" & Init.Pawns(Init.ShootingPawn).MyCurrentLocation & " en dest=" & Bestemming.Name)

            Dim speed As Integer = 2
            Dim bx As Single
            Dim by As Single
            Dim xstep As Single
            Dim ystep As Long

            Dim BronPicBox As PictureBox

            BronPicBox = CType(Me.Controls(Init.Pawns(Init.ShootingPawn).MyCurrentLocation), PictureBox)

            ' The +20 offset aims at a point inside each picture box instead of its top-left
            ' corner.
            bx = BronPicBox.Location.X + 20
            by = BronPicBox.Location.Y + 20

            pb_bullet.Location = New Point(CInt(bx), CInt(by))
            pb_bullet.Visible = True
            pb_bullet.BringToFront()

            Dim G0X As Long = pb_bullet.Location.X
            Dim G0Y As Long = pb_bullet.Location.Y

            Dim G1X As Long = Bestemming.Location.X + 20
            Dim G1Y As Long = Bestemming.Location.Y + 20

            ' Same row: x moves 8 pixels per frame, with ystep holding that x step; from x 100 to
            ' 140 the bullet is drawn at 100, 108, 116, 124, 132, 140.
            If G0Y = G1Y Then
                xstep = 1
                If G1X > G0X Then
                    ystep = 8
                Else
                    ystep = -8
                End If
                by = G0Y
                For bx = G0X To G1X Step ystep * xstep
                    pb_bullet.Location = New Point(CInt(bx), CInt(by))
                    ' DoEvents repaints each frame and Sleep(speed) paces it at 2 ms per frame.
                    Application.DoEvents()
                    Thread.Sleep(speed)
                Next
                ' After the loop the bullet snaps to the target's left edge.
                pb_bullet.Left = Bestemming.Left

            Else
                ' Otherwise y moves 10 pixels per frame and x follows the slope.
                If G1Y > G0Y Then
                    ystep = 10
                Else
                    ystep = -10
                End If
                ' xstep is x pixels per y pixel; from (100,100) to (160,130) it is 60/30 = 2, so
                ' each 10-pixel y step moves x by 20.
                xstep = ((G1X - G0X) / Abs(G0Y - G1Y))

                bx = G0X
                For by = G0Y To G1Y Step ystep
                    bx = bx + (xstep * Abs(ystep))
                    pb_bullet.Location = New Point(CInt(bx), CInt(by))
                    Application.DoEvents()
                    Thread.Sleep(speed)
                Next

                ' The loop can stop short of G1Y when the distance is not a multiple of 10, so the
                ' bullet is snapped onto the target.
                pb_bullet.Left = Bestemming.Left
                pb_bullet.Top = Bestemming.Top

            End If

            pb_bullet.Visible = False
            ' Timer is disabled before and again after DoEvents, so it is off once pending
            ' messages have been handled.
            Timer.Enabled = False
            Application.DoEvents()
            Timer.Enabled = False
            ' Clearing the shooter makes later Shoot calls do nothing until a new one is set.
            Init.ShootingPawn = -1
            If Init.DebugRun Then WriteLog("[Shoot] end")

        Catch ex As Exception
            ' Errors are only logged, and Shoot returns normally.
            If Init.DebugRun Then WriteLog("[Shoot] error ignored:" & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' The focus frame lies over the pawn it marks, so a click on the frame is a click on that pawn.
    ''' </summary>
    Private Sub focuskader_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles focuskader.MouseDown
        ' ZetMetMuisToegestaan is true only when SetSelectPawnToegestaanJN found the framed pawn
        ' able to move.
        If e.Button = MouseButtons.Left And Init.ZetMetMuisToegestaan Then
            Init.PawnInxClicked = PawnIndex(focuskader.Parent.Tag)
            Init.PawnSelected = True
        End If
    End Sub

    Private Sub pb_menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pb_menu.Click
        ' Opens the picture box's context menu 10 pixels in from its top-left corner.
        pb_menu.ContextMenu.Show(pb_menu, New Point(10, 10))
    End Sub



End Class
End Namespace
