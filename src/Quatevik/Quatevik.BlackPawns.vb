Namespace Quatevik
Partial Public Class Quatevik
    Inherits System.Windows.Forms.Form

    Private Sub Black0_MouseDown(sender As Object, e As MouseEventArgs) Handles Black0.MouseDown
        ' And evaluates both operands. With DebugRun off, a right-click falls through to the
        ' left-click test, which fails, so nothing happens.
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim newLine As String = vbNewLine
            Dim boxenInx As Integer
            ' CType throws InvalidCastException if this handler is ever wired to a control that is
            ' not a PictureBox.
            Dim boxen = CType(sender, PictureBox)
            boxenInx = PawnIndex(boxen.Tag)
            Dim msg As String = "Pawn:" + newLine
            Dim ii As Integer = MatrixPos4KwadrantMember(Pawns(boxenInx).MyCurrentLocation)

            msg += ("Color: " + Pawns(boxenInx).MyColor + newLine)
            msg += ("Alias: " + Pawns(boxenInx).MyAlias + newLine)
            msg += ("Pawn Name: " + boxen.Name + newLine)
            msg += ("Type of Player: " + Pawns(boxenInx).MyTypeOfPlayer + newLine)
            msg += ("Base Location: " + Pawns(boxenInx).MyBaseLocation + newLine)
            msg += ("Home Entry Location: " + Pawns(boxenInx).MyHomeEntryLocation + newLine)
            msg += ("Current Location: " + Pawns(boxenInx).MyCurrentLocation + newLine)

            msg += ("Total in Base: " + CStr(AantalInBase(Pawns(boxenInx).MyColor)) + newLine)
            msg += ("Total in Field: " + CStr(AantalInVeld(Pawns(boxenInx).MyColor)) + newLine)
            msg += ("Total at Home: " + CStr(AantalInHome(Pawns(boxenInx).MyColor)) + newLine)

            ' Move eligibility is shown only for pawns of the player whose turn it is. Both
            ' branches end in a blank line so the field section stays visually separated.
            If PlayerSequence(CurrentPlayer).MyColor = Pawns(boxenInx).MyColor Then
                msg += ("Current Distance from Home: " + CStr(Pawns(boxenInx).CurrentDistanceFromHome) + newLine)
                If Pawns(boxenInx).CanMoveThisGo Then
                    msg += ("Can move this turn = Yes" + newLine + newLine)
                Else
                    msg += ("Can move this turn = No" + newLine + newLine)
                End If
            Else
                msg += ("Current Distance from Home: " + CStr(Pawns(boxenInx).CurrentDistanceFromHome) + newLine + newLine)
            End If
            ' -1 means the current location matched no matrix field. The field section is then
            ' skipped and the message ends with the blank line written after the distance.
            If Not ii = -1 Then
                msg += ("Field: " + CStr(Matrixpos(ii).MyTag) + newLine)

                If Matrixpos(ii).VeldType = "HomeEntryPoint" Then
                    ' & is used here because the lookup result is not passed through CStr. &
                    ' converts any operand to text, while + relies on both sides already being
                    ' strings.
                    msg = msg & "Veldtype: " & Matrixpos(ii).VeldType & " for " & Matrixpos2HomePoints.Item(Matrixpos(ii).MyTag) & newLine
                ElseIf Matrixpos(ii).VeldType = "StartingPoint" Then
                    msg = msg & "Veldtype: " & Matrixpos(ii).VeldType & " for " & Matrixpos2StartingPoints.item(Matrixpos(ii).MyTag) & newLine
                Else
                    msg += ("Veldtype: " + Matrixpos(ii).VeldType + newLine)
                End If

                msg += ("In use by: " + CStr(Matrixpos(ii).InUseBy))
            End If
            ' MsgBox is modal, so this handler does not return until OK is pressed.
            MsgBox(msg, MsgBoxStyle.OkOnly, "Pawn Information:")
            ' Ends the handler so a debug click never also selects the pawn.
            Exit Sub
        End If

        ' Only records which pawn was clicked and raises PawnSelected; no move is made in this
        ' handler. The control's Tag is the key passed to PawnIndex.
        If e.Button = MouseButtons.Left And ZetMetMuisToegestaan Then
            Dim boxen = CType(sender, PictureBox)
            PawnInxClicked = PawnIndex(boxen.Tag)
            PawnSelected = True
            Exit Sub
        End If
    End Sub

    Private Sub Black0_MouseHover(sender As Object, e As EventArgs) Handles Black0.MouseHover

        ' Runs only when no highlight is showing, so a pointer resting on a pawn does not redo a
        ' highlight that is already visible.
        If focuskader.Visible = False Then
            Dim boxen = CType(sender, PictureBox)
            SetSelectPawnToegestaanJN(boxen)
        End If
    End Sub


    ''' <summary>
    ''' Highlights on entry. MouseLeave hides the frame again, so the highlight follows the pointer
    ''' from pawn to pawn.
    ''' </summary>
    Private Sub Black1_MouseEnter(sender As Object, e As EventArgs) Handles Black1.MouseEnter
        Dim boxen = CType(sender, PictureBox)
        SetSelectPawnToegestaanJN(boxen)
    End Sub

    Private Sub Black1_MouseLeave(sender As Object, e As EventArgs) Handles Black1.MouseLeave
        ' 0 converts to False, hiding the frame when the pointer leaves the pawn and letting
        ' MouseHover highlight again.
        If Not sender.Bounds.Contains(PointToClient(MousePosition)) Then focuskader.Visible = 0
    End Sub


    Private Sub Black1_MouseDown(sender As Object, e As MouseEventArgs) Handles Black1.MouseDown
        ' Same debug dump as Black0_MouseDown; keep all four copies in step when the message
        ' layout changes.
        If e.Button = MouseButtons.Right And DebugRun Then

            Dim newLine As String = vbNewLine
            Dim boxenInx As Integer
            Dim boxen = CType(sender, PictureBox)
            boxenInx = PawnIndex(boxen.Tag)
            Dim msg As String = "Pawn:" + newLine
            Dim ii As Integer = MatrixPos4KwadrantMember(Pawns(boxenInx).MyCurrentLocation)

            msg += ("Color: " + Pawns(boxenInx).MyColor + newLine)
            msg += ("Alias: " + Pawns(boxenInx).MyAlias + newLine)
            msg += ("Pawn Name: " + boxen.Name + newLine)
            msg += ("Type of Player: " + Pawns(boxenInx).MyTypeOfPlayer + newLine)
            msg += ("Base Location: " + Pawns(boxenInx).MyBaseLocation + newLine)
            msg += ("Home Entry Location: " + Pawns(boxenInx).MyHomeEntryLocation + newLine)
            msg += ("Current Location: " + Pawns(boxenInx).MyCurrentLocation + newLine)

            msg += ("Total in Base: " + CStr(AantalInBase(Pawns(boxenInx).MyColor)) + newLine)
            msg += ("Total in Field: " + CStr(AantalInVeld(Pawns(boxenInx).MyColor)) + newLine)
            msg += ("Total at Home: " + CStr(AantalInHome(Pawns(boxenInx).MyColor)) + newLine)

            If PlayerSequence(CurrentPlayer).MyColor = Pawns(boxenInx).MyColor Then
                msg += ("Current Distance from Home: " + CStr(Pawns(boxenInx).CurrentDistanceFromHome) + newLine)
                If Pawns(boxenInx).CanMoveThisGo Then
                    msg += ("Can move this turn = Yes" + newLine + newLine)
                Else
                    msg += ("Can move this turn = No" + newLine + newLine)
                End If
            Else
                msg += ("Current Distance from Home: " + CStr(Pawns(boxenInx).CurrentDistanceFromHome) + newLine + newLine)
            End If
            If Not ii = -1 Then
                msg += ("Field: " + CStr(Matrixpos(ii).MyTag) + newLine)

                If Matrixpos(ii).VeldType = "HomeEntryPoint" Then
                    msg = msg & "Veldtype: " & Matrixpos(ii).VeldType & " for " & Matrixpos2HomePoints.Item(Matrixpos(ii).MyTag) & newLine
                ElseIf Matrixpos(ii).VeldType = "StartingPoint" Then
                    msg = msg & "Veldtype: " & Matrixpos(ii).VeldType & " for " & Matrixpos2StartingPoints.item(Matrixpos(ii).MyTag) & newLine
                Else
                    msg += ("Veldtype: " + Matrixpos(ii).VeldType + newLine)
                End If

                msg += ("In use by: " + CStr(Matrixpos(ii).InUseBy))
            End If
            MsgBox(msg, MsgBoxStyle.OkOnly, "Pawn Information:")
            Exit Sub

        ElseIf e.Button = MouseButtons.Left And ZetMetMuisToegestaan Then

            ' Same selection as Black0: the index is stored and the flag raised, nothing more.
            Dim boxen = CType(sender, PictureBox)
            PawnInxClicked = PawnIndex(boxen.Tag)
            PawnSelected = True

        End If

    End Sub

    Private Sub Black1_MouseHover(sender As Object, e As EventArgs) Handles Black1.MouseHover
        ' Re-highlights only if the frame was hidden while the pointer stayed over this pawn.
        If focuskader.Visible = False Then
            Dim boxen = CType(sender, PictureBox)
            SetSelectPawnToegestaanJN(boxen)
        End If
    End Sub


    Private Sub Black2_MouseEnter(sender As Object, e As EventArgs) Handles Black2.MouseEnter
        Dim boxen = CType(sender, PictureBox)
        SetSelectPawnToegestaanJN(boxen)
    End Sub

    Private Sub Black2_MouseLeave(sender As Object, e As EventArgs) Handles Black2.MouseLeave
        If Not sender.Bounds.Contains(PointToClient(MousePosition)) Then focuskader.Visible = 0
    End Sub

    Private Sub Black2_MouseDown(sender As Object, e As MouseEventArgs) Handles Black2.MouseDown
        ' Same debug dump as Black0_MouseDown; keep all four copies in step when the message
        ' layout changes.
        If e.Button = MouseButtons.Right And DebugRun Then

            Dim newLine As String = vbNewLine
            Dim boxenInx As Integer
            Dim boxen = CType(sender, PictureBox)
            boxenInx = PawnIndex(boxen.Tag)
            Dim msg As String = "Pawn:" + newLine
            Dim ii As Integer = MatrixPos4KwadrantMember(Pawns(boxenInx).MyCurrentLocation)

            msg += ("Color: " + Pawns(boxenInx).MyColor + newLine)
            msg += ("Alias: " + Pawns(boxenInx).MyAlias + newLine)
            msg += ("Pawn Name: " + boxen.Name + newLine)
            msg += ("Type of Player: " + Pawns(boxenInx).MyTypeOfPlayer + newLine)
            msg += ("Base Location: " + Pawns(boxenInx).MyBaseLocation + newLine)
            msg += ("Home Entry Location: " + Pawns(boxenInx).MyHomeEntryLocation + newLine)
            msg += ("Current Location: " + Pawns(boxenInx).MyCurrentLocation + newLine)

            msg += ("Total in Base: " + CStr(AantalInBase(Pawns(boxenInx).MyColor)) + newLine)
            msg += ("Total in Field: " + CStr(AantalInVeld(Pawns(boxenInx).MyColor)) + newLine)
            msg += ("Total at Home: " + CStr(AantalInHome(Pawns(boxenInx).MyColor)) + newLine)

            If PlayerSequence(CurrentPlayer).MyColor = Pawns(boxenInx).MyColor Then
                msg += ("Current Distance from Home: " + CStr(Pawns(boxenInx).CurrentDistanceFromHome) + newLine)
                If Pawns(boxenInx).CanMoveThisGo Then
                    msg += ("Can move this turn = Yes" + newLine + newLine)
                Else
                    msg += ("Can move this turn = No" + newLine + newLine)
                End If
            Else
                msg += ("Current Distance from Home: " + CStr(Pawns(boxenInx).CurrentDistanceFromHome) + newLine + newLine)
            End If
            If Not ii = -1 Then
                msg += ("Field: " + CStr(Matrixpos(ii).MyTag) + newLine)

                If Matrixpos(ii).VeldType = "HomeEntryPoint" Then
                    msg = msg & "Veldtype: " & Matrixpos(ii).VeldType & " for " & Matrixpos2HomePoints.Item(Matrixpos(ii).MyTag) & newLine
                ElseIf Matrixpos(ii).VeldType = "StartingPoint" Then
                    msg = msg & "Veldtype: " & Matrixpos(ii).VeldType & " for " & Matrixpos2StartingPoints.item(Matrixpos(ii).MyTag) & newLine
                Else
                    msg += ("Veldtype: " + Matrixpos(ii).VeldType + newLine)
                End If

                msg += ("In use by: " + CStr(Matrixpos(ii).InUseBy))
            End If
            MsgBox(msg, MsgBoxStyle.OkOnly, "Pawn Information:")
            Exit Sub

        ElseIf e.Button = MouseButtons.Left And ZetMetMuisToegestaan Then
            Dim boxen = CType(sender, PictureBox)
            PawnInxClicked = PawnIndex(boxen.Tag)
            PawnSelected = True

        End If
    End Sub

    Private Sub Black2_MouseHover(sender As Object, e As EventArgs) Handles Black2.MouseHover
        If focuskader.Visible = False Then
            Dim boxen = CType(sender, PictureBox)
            SetSelectPawnToegestaanJN(boxen)
        End If
    End Sub

    Private Sub Black3_MouseEnter(sender As Object, e As EventArgs) Handles Black3.MouseEnter
        Dim boxen = CType(sender, PictureBox)
        SetSelectPawnToegestaanJN(boxen)
    End Sub

    Private Sub Black3_MouseLeave(sender As Object, e As EventArgs) Handles Black3.MouseLeave
        If Not sender.Bounds.Contains(PointToClient(MousePosition)) Then focuskader.Visible = 0
    End Sub

    Private Sub Black3_MouseDown(sender As Object, e As MouseEventArgs) Handles Black3.MouseDown
        ' Same debug dump as Black0_MouseDown; keep all four copies in step when the message
        ' layout changes.
        If e.Button = MouseButtons.Right And DebugRun Then

            Dim newLine As String = vbNewLine
            Dim boxenInx As Integer
            Dim boxen = CType(sender, PictureBox)
            boxenInx = PawnIndex(boxen.Tag)
            Dim msg As String = "Pawn:" + newLine
            Dim ii As Integer = MatrixPos4KwadrantMember(Pawns(boxenInx).MyCurrentLocation)

            msg += ("Color: " + Pawns(boxenInx).MyColor + newLine)
            msg += ("Alias: " + Pawns(boxenInx).MyAlias + newLine)
            msg += ("Pawn Name: " + boxen.Name + newLine)
            msg += ("Type of Player: " + Pawns(boxenInx).MyTypeOfPlayer + newLine)
            msg += ("Base Location: " + Pawns(boxenInx).MyBaseLocation + newLine)
            msg += ("Home Entry Location: " + Pawns(boxenInx).MyHomeEntryLocation + newLine)
            msg += ("Current Location: " + Pawns(boxenInx).MyCurrentLocation + newLine)

            msg += ("Total in Base: " + CStr(AantalInBase(Pawns(boxenInx).MyColor)) + newLine)
            msg += ("Total in Field: " + CStr(AantalInVeld(Pawns(boxenInx).MyColor)) + newLine)
            msg += ("Total at Home: " + CStr(AantalInHome(Pawns(boxenInx).MyColor)) + newLine)

            If PlayerSequence(CurrentPlayer).MyColor = Pawns(boxenInx).MyColor Then
                msg += ("Current Distance from Home: " + CStr(Pawns(boxenInx).CurrentDistanceFromHome) + newLine)
                If Pawns(boxenInx).CanMoveThisGo Then
                    msg += ("Can move this turn = Yes" + newLine + newLine)
                Else
                    msg += ("Can move this turn = No" + newLine + newLine)
                End If
            Else
                msg += ("Current Distance from Home: " + CStr(Pawns(boxenInx).CurrentDistanceFromHome) + newLine + newLine)
            End If
            If Not ii = -1 Then
                msg += ("Field: " + CStr(Matrixpos(ii).MyTag) + newLine)

                If Matrixpos(ii).VeldType = "HomeEntryPoint" Then
                    msg = msg & "Veldtype: " & Matrixpos(ii).VeldType & " for " & Matrixpos2HomePoints.Item(Matrixpos(ii).MyTag) & newLine
                ElseIf Matrixpos(ii).VeldType = "StartingPoint" Then
                    msg = msg & "Veldtype: " & Matrixpos(ii).VeldType & " for " & Matrixpos2StartingPoints.item(Matrixpos(ii).MyTag) & newLine
                Else
                    msg += ("Veldtype: " + Matrixpos(ii).VeldType + newLine)
                End If

                msg += ("In use by: " + CStr(Matrixpos(ii).InUseBy))
            End If
            MsgBox(msg, MsgBoxStyle.OkOnly, "Pawn Information:")
            Exit Sub

        ElseIf e.Button = MouseButtons.Left And ZetMetMuisToegestaan Then

            Dim boxen = CType(sender, PictureBox)
            PawnInxClicked = PawnIndex(boxen.Tag)
            PawnSelected = True

        End If

    End Sub

    Private Sub Black3_MouseHover(sender As Object, e As EventArgs) Handles Black3.MouseHover
        If focuskader.Visible = False Then
            Dim boxen = CType(sender, PictureBox)
            SetSelectPawnToegestaanJN(boxen)
        End If
    End Sub

End Class
End Namespace
