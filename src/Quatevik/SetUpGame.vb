' Runs the player setup dialog for a board game with four colours (Red, Blue, Black, Green). Each
' colour can be switched on with a checkbox, given a Human or Computer opponent type and given an
' alias. On load, the form restores these choices from the previous game's PlayerSequence and
' resets shared game flags. On OK, it pushes the choices into the shared Pawns array and into
' PictureBox visibility and tooltips on the Quatevik form, then rebuilds PlayerSequence with one
' record per chosen colour. CancelWasPressed tells the caller whether a game should start.
Namespace Quatevik
Public Class SetUpGame

    ''' <summary>
    ''' Every combo is refilled from scratch, so the two entries always sit at the same positions:
    ''' index 0 is Human and index 1 is Computer. Each colour then defaults to Human before any
    ''' earlier choice is applied on top.
    ''' </summary>
    Private Sub SetUpGame_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Maak de combo's leeg
        Me.cmb_black_opponent.Items.Clear()
        Me.cmb_red_opponent.Items.Clear()
        Me.cmb_green_opponent.Items.Clear()
        Me.cmb_blue_opponent.Items.Clear()
        'Vul de combo's met opties
        Me.cmb_black_opponent.Items.Add("Human Opponent")
        Me.cmb_black_opponent.Items.Add("Computer Opponent")
        Me.cmb_red_opponent.Items.Add("Human Opponent")
        Me.cmb_red_opponent.Items.Add("Computer Opponent")
        Me.cmb_blue_opponent.Items.Add("Human Opponent")
        Me.cmb_blue_opponent.Items.Add("Computer Opponent")
        Me.cmb_green_opponent.Items.Add("Human Opponent")
        Me.cmb_green_opponent.Items.Add("Computer Opponent")
        'Vooraf tonen
        Me.cmb_green_opponent.SelectedIndex = 0
        Me.cmb_red_opponent.SelectedIndex = 0
        Me.cmb_blue_opponent.SelectedIndex = 0
        Me.cmb_black_opponent.SelectedIndex = 0
        ' Pointer receives the FindString result. That result is -1 when no entry starts with the
        ' stored player type, and in that case the combo keeps its Human default.
        Dim Pointer As Integer = -1
        ' PlayerSequence still holds the previous game's players at this point. Each record
        ' re-checks its colour, so a second game opens with the same setup. Colours with no record
        ' stay unchecked.
        If Not PlayerSequence Is Nothing Then
            If PlayerSequence.Length >= 1 Then
                For Each Player As PlayerSequenceRecord In PlayerSequence
                    Pointer = -1
                    Select Case Player.MyColor
                        Case = "Red"
                            ' Found the record you want
                            Me.chk_red.Checked = True
                            Pointer = Me.cmb_red_opponent.FindString(Player.MyTypeOfPlayer)
                            If Pointer >= 0 Then Me.cmb_red_opponent.SelectedIndex = Pointer
                            Me.txt_alias_red.Text = Player.myAlias
                        Case = "Blue"
                            ' Found the record you want
                            Me.chk_blue.Checked = True
                            Pointer = Me.cmb_blue_opponent.FindString(Player.MyTypeOfPlayer)
                            If Pointer >= 0 Then Me.cmb_blue_opponent.SelectedIndex = Pointer
                            Me.txt_alias_blue.Text = Player.myAlias
                        Case = "Green"
                            ' Found the record you want
                            Me.chk_green.Checked = True
                            Pointer = Me.cmb_green_opponent.FindString(Player.MyTypeOfPlayer)
                            If Pointer >= 0 Then Me.cmb_green_opponent.SelectedIndex = Pointer
                            Me.txt_alias_green.Text = Player.myAlias
                        Case = "Black"
                            ' Found the record you want
                            Me.chk_black.Checked = True
                            Pointer = Me.cmb_black_opponent.FindString(Player.MyTypeOfPlayer)
                            If Pointer >= 0 Then Me.cmb_black_opponent.SelectedIndex = Pointer
                            Me.txt_alias_black.Text = Player.myAlias
                    End Select
                Next
                ' The old sequence is dropped and the player count is zeroed here, so that
                ' btn_ok_Click can count the new players from zero. This reset only happens when a
                ' previous sequence with at least one record existed.
                PlayerSequence = Nothing
                AantalSpelers = 0
            End If
        End If
        ' Clears the move and dice state flags shared with the game board, so a new game does not
        ' inherit a half-finished turn.
        CompulsoryMove = False
        PawnSelected = True
        PawnIsMoving = False
        AllPlayersFinisished = False
        DiceClickBeingProcessed = False


        Return

    End Sub

    ''' <summary>
    ''' Sets CancelWasPressed so the caller can tell a cancelled setup apart from a confirmed one.
    ''' </summary>
    Private Sub btn_cancel_Click(sender As Object, e As EventArgs) Handles btn_cancel.Click
        CancelWasPressed = True
        Me.Close()
        Return
    End Sub

    ''' <summary>
    ''' Works in two passes over the four colours, always in the order Red, Blue, Black, Green. The
    ''' first pass counts the players and configures the pawns. The second pass fills
    ''' PlayerSequence, whose size depends on that count.
    ''' </summary>
    Private Sub btn_ok_Click(sender As Object, e As EventArgs) Handles btn_ok.Click
        Dim Counter As Integer = 0
        Dim Pointer As Integer = -1
        ' Starts the new game with no six throws counted.
        TriesforSixCounter = 0 ' Kick off the game with zero counters Six
        '-------------------------------------------------------------
        '---------- set the alTernative colors -----------------------
        '-------------------------------------------------------------
        If Me.chk_red.Checked Then
            AantalSpelers += 1
            Counter = 0
            For Each Pawn As PawnRecord In Pawns
                Pointer += 1
                If Pawn.MyColor = "Red" Then
                    Counter += 1
                    Pawns(Pointer).MyTypeOfPlayer = Me.cmb_red_opponent.Text
                    Pawns(Pointer).MyAlias = NVL(Me.txt_alias_red.Text, Pawns(Pointer).MyTag)
                    For Each pb As PictureBox In Quatevik.Controls.OfType(Of PictureBox)
                        ' A PictureBox counts as belonging to a colour when its Tag contains the
                        ' colour name. InStr returns a position above zero in that case, and the
                        ' If treats that as True.
                        If InStr(pb.Tag, "Red") Then pb.Visible = True
                    Next
                End If
            Next
        Else
            ' Hides this colour's pictures on the board, so that a colour left out of the game
            ' shows no pawns.
            For Each pb As PictureBox In Quatevik.Controls.OfType(Of PictureBox)
                If InStr(pb.Tag, "Red") Then pb.Visible = False
            Next
        End If
        ' Pointer is set back to -1 before each colour's pass, because it must match the index of
        ' the pawn currently being visited.
        If Me.chk_blue.Checked Then
            AantalSpelers += 1
            Counter = 0
            Pointer = -1
            For Each Pawn As PawnRecord In Pawns
                Pointer += 1
                If Pawn.MyColor = "Blue" Then
                    Counter += 1
                    Pawns(Pointer).MyTypeOfPlayer = Me.cmb_blue_opponent.Text
                    Pawns(Pointer).MyAlias = NVL(Me.txt_alias_blue.Text, Pawns(Pointer).MyTag)
                    For Each pb As PictureBox In Quatevik.Controls.OfType(Of PictureBox)
                        If InStr(pb.Tag, "Blue") Then pb.Visible = True
                    Next
                End If
            Next
        Else
            For Each pb As PictureBox In Quatevik.Controls.OfType(Of PictureBox)
                If InStr(pb.Tag, "Blue") Then pb.Visible = False
            Next
        End If
        If Me.chk_black.Checked Then
            AantalSpelers += 1
            Counter = 0
            Pointer = -1
            For Each Pawn As PawnRecord In Pawns
                Pointer += 1
                If Pawn.MyColor = "Black" Then
                    Counter += 1
                    Pawns(Pointer).MyTypeOfPlayer = Me.cmb_black_opponent.Text
                    Pawns(Pointer).MyAlias = NVL(Me.txt_alias_black.Text, Pawns(Pointer).MyTag)
                    For Each pb As PictureBox In Quatevik.Controls.OfType(Of PictureBox)
                        If InStr(pb.Tag, "Black") Then pb.Visible = True
                    Next
                End If
            Next
        Else
            For Each pb As PictureBox In Quatevik.Controls.OfType(Of PictureBox)
                If InStr(pb.Tag, "Black") Then pb.Visible = False
            Next
        End If
        If Me.chk_green.Checked Then
            AantalSpelers += 1
            Counter = 0
            Pointer = -1
            For Each Pawn As PawnRecord In Pawns
                Pointer += 1
                If Pawn.MyColor = "Green" Then
                    Counter += 1
                    Pawns(Pointer).MyTypeOfPlayer = Me.cmb_green_opponent.Text
                    Pawns(Pointer).MyAlias = NVL(Me.txt_alias_green.Text, Pawns(Pointer).MyTag)
                    For Each pb As PictureBox In Quatevik.Controls.OfType(Of PictureBox)
                        If InStr(pb.Tag, "Green") Then pb.Visible = True
                    Next
                End If
            Next
        Else
            For Each pb As PictureBox In Quatevik.Controls.OfType(Of PictureBox)
                If InStr(pb.Tag, "Green") Then pb.Visible = False
            Next
        End If
        ' With no colour checked, the user is asked a Yes/No question. A Yes answer returns and
        ' leaves this dialog open to choose again. Any other answer marks the setup as cancelled
        ' and closes the form.
        If AantalSpelers = 0 Then
            Dim msgres As MsgBoxResult = MsgBox(frmTalen.Get_Message("LDO-00030", "", "", "", "", ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo, frmTalen.Get_Message("LDO-00029", "", "", "", "", ""))
            If msgres <> MsgBoxResult.Yes Then
            Else
                Return
            End If
            CancelWasPressed = True
            Me.Close()
            Return
        End If
        '-------------------------------------------------------------
        '---------- set the players alTernative colors to order  -----
        '-------------------------------------------------------------
        ReDim PlayerSequence(AantalSpelers - 1)
        ' From here on, AantalSpelers acts as the index of the last filled record. Starting at -1,
        ' the first checked colour lands at index 0. For example, with only Red and Green checked,
        ' Red goes to 0 and Green goes to 1.
        AantalSpelers = -1
        ' Transfer the information in Playersequence             
        If Me.chk_red.Checked Then
            AantalSpelers += 1
            ' Every record starts with place 1, a first throw of 0, not finished and end position
            ' 0, whatever its colour.
            PlayerSequence(AantalSpelers).MyPlaceInSequence = 1
            PlayerSequence(AantalSpelers).FirstDiceThrow = 0
            PlayerSequence(AantalSpelers).MyColor = "Red"
            PlayerSequence(AantalSpelers).myAlias = Me.txt_alias_red.Text
            PlayerSequence(AantalSpelers).MyTypeOfPlayer = Me.cmb_red_opponent.Text
            PlayerSequence(AantalSpelers).HasFinished = False
            PlayerSequence(AantalSpelers).EndPosition = 0
            ' Each colour owns four pawn pictures, numbered 0 to 3. All four get the raw alias
            ' text as their tooltip, taken straight from the text box without the NVL fallback
            ' used for the pawns.
            Init.ToolTip.SetToolTip(Quatevik.Red0, Me.txt_alias_red.Text)
            Init.ToolTip.SetToolTip(Quatevik.Red1, Me.txt_alias_red.Text)
            Init.ToolTip.SetToolTip(Quatevik.Red2, Me.txt_alias_red.Text)
            Init.ToolTip.SetToolTip(Quatevik.Red3, Me.txt_alias_red.Text)
        End If
        If Me.chk_blue.Checked Then
            AantalSpelers += 1
            PlayerSequence(AantalSpelers).MyPlaceInSequence = 1
            PlayerSequence(AantalSpelers).FirstDiceThrow = 0
            PlayerSequence(AantalSpelers).MyColor = "Blue"
            PlayerSequence(AantalSpelers).myAlias = Me.txt_alias_blue.Text
            PlayerSequence(AantalSpelers).MyTypeOfPlayer = Me.cmb_blue_opponent.Text
            PlayerSequence(AantalSpelers).HasFinished = False
            PlayerSequence(AantalSpelers).EndPosition = 0
            Init.ToolTip.SetToolTip(Quatevik.Blue0, Me.txt_alias_blue.Text)
            Init.ToolTip.SetToolTip(Quatevik.Blue1, Me.txt_alias_blue.Text)
            Init.ToolTip.SetToolTip(Quatevik.Blue2, Me.txt_alias_blue.Text)
            Init.ToolTip.SetToolTip(Quatevik.Blue3, Me.txt_alias_blue.Text)
        End If
        If Me.chk_black.Checked Then
            AantalSpelers += 1
            PlayerSequence(AantalSpelers).MyPlaceInSequence = 1
            PlayerSequence(AantalSpelers).FirstDiceThrow = 0
            PlayerSequence(AantalSpelers).MyColor = "Black"
            PlayerSequence(AantalSpelers).myAlias = Me.txt_alias_black.Text
            PlayerSequence(AantalSpelers).MyTypeOfPlayer = Me.cmb_black_opponent.Text
            PlayerSequence(AantalSpelers).HasFinished = False
            PlayerSequence(AantalSpelers).EndPosition = 0
            Init.ToolTip.SetToolTip(Quatevik.Black0, Me.txt_alias_black.Text)
            Init.ToolTip.SetToolTip(Quatevik.Black1, Me.txt_alias_black.Text)
            Init.ToolTip.SetToolTip(Quatevik.Black2, Me.txt_alias_black.Text)
            Init.ToolTip.SetToolTip(Quatevik.Black3, Me.txt_alias_black.Text)
        End If
        If Me.chk_green.Checked Then
            AantalSpelers += 1
            PlayerSequence(AantalSpelers).MyPlaceInSequence = 1
            PlayerSequence(AantalSpelers).FirstDiceThrow = 0
            PlayerSequence(AantalSpelers).MyColor = "Green"
            PlayerSequence(AantalSpelers).myAlias = Me.txt_alias_green.Text
            PlayerSequence(AantalSpelers).MyTypeOfPlayer = Me.cmb_green_opponent.Text
            PlayerSequence(AantalSpelers).HasFinished = False
            PlayerSequence(AantalSpelers).EndPosition = 0
            Init.ToolTip.SetToolTip(Quatevik.Green0, Me.txt_alias_green.Text)
            Init.ToolTip.SetToolTip(Quatevik.Green1, Me.txt_alias_green.Text)
            Init.ToolTip.SetToolTip(Quatevik.Green2, Me.txt_alias_green.Text)
            Init.ToolTip.SetToolTip(Quatevik.Green3, Me.txt_alias_green.Text)
        End If
        'Let the games begin
        AantalSpelers += 1
        CurrentPlayer = 0
        ' CancelWasPressed is not set on this path, so the caller can treat the close as a
        ' confirmed setup.
        Me.Close()
        Return
    End Sub

End Class
End Namespace
