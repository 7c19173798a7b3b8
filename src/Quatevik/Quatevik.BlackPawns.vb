Namespace Quatevik
Partial Public Class Quatevik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A right-click in debug mode shows a report on this pawn. A left-click while mouse moves are
    ''' allowed marks this pawn as the chosen one. The handler reads Pawns, Matrixpos and
    ''' CurrentPlayer, and it assigns game state only in the left-click branch.
    ''' </summary>
    Private Sub Black0_MouseDown(sender As Object, e As MouseEventArgs) Handles Black0.MouseDown
        ' And evaluates both operands. With DebugRun off, a right-click falls through to the
        ' left-click test, which fails, so nothing happens.
        If e.Button = MouseButtons.Right And DebugRun Then
            ' vbNewLine is a carriage return plus a line feed, which is the line break MsgBox
            ' shows between lines.
            Dim newLine As String = vbNewLine
            Dim PawnInx As Integer
            ' CType throws InvalidCastException if this handler is ever wired to a control that is
            ' not a PictureBox.
            Dim SenderObject = CType(sender, PictureBox)
            ' PawnIndex turns the control's Tag into the index used for every Pawns lookup below.
            ' Each pawn control's Tag must therefore lead to that pawn's own entry.
            PawnInx = PawnIndex(SenderObject.Tag)
            Dim infoBox As String = "Pawn:" + newLine
            ' The matrix index is found once, before the text is built, and is reused for the
            ' field section at the end.
            Dim iMatrix As Integer = MatrixPos4KwadrantMember(Pawns(PawnInx).MyCurrentLocation)

            infoBox += ("Color: " + Pawns(PawnInx).MyColor + newLine)
            infoBox += ("Alias: " + Pawns(PawnInx).MyAlias + newLine)
            ' The name comes from the clicked control, not from Pawns, so it shows which
            ' PictureBox raised the event even when its Tag leads to another entry.
            infoBox += ("Pawn Name: " + SenderObject.Name + newLine)
            infoBox += ("Type of Player: " + Pawns(PawnInx).MyTypeOfPlayer + newLine)
            infoBox += ("Base Location: " + Pawns(PawnInx).MyBaseLocation + newLine)
            infoBox += ("Home Entry Location: " + Pawns(PawnInx).MyHomeEntryLocation + newLine)
            infoBox += ("Current Location: " + Pawns(PawnInx).MyCurrentLocation + newLine)

            ' CStr is needed with +. Under late binding, + between text and a number tries to turn
            ' the text into a number. So "Total in Base: " + 3 fails, while "Total in Base: " +
            ' CStr(3) gives "Total in Base: 3".
            infoBox += ("Total in Base: " + CStr(AantalInBase(Pawns(PawnInx).MyColor)) + newLine)
            ' The three totals are counted per colour, not per pawn, so every pawn of one colour
            ' shows the same three numbers.
            infoBox += ("Total in Field: " + CStr(AantalInVeld(Pawns(PawnInx).MyColor)) + newLine)
            infoBox += ("Total at Home: " + CStr(AantalInHome(Pawns(PawnInx).MyColor)) + newLine)

            ' Move eligibility is shown only for pawns of the player whose turn it is. Both
            ' branches end in a blank line so the field section stays visually separated.
            If PlayerSequence(CurrentPlayer).MyColor = Pawns(PawnInx).MyColor Then
                ' Reached only when the pawn's colour equals the colour of
                ' PlayerSequence(CurrentPlayer), the player whose turn it is.
                infoBox += ("Current Distance from Home: " + CStr(Pawns(PawnInx).CurrentDistanceFromHome) + newLine)
                If Pawns(PawnInx).CanMoveThisGo Then
                    infoBox += ("Can move this turn = Yes" + newLine + newLine)
                Else
                    infoBox += ("Can move this turn = No" + newLine + newLine)
                End If
            Else
                ' For another player's pawn the text reads, for example, "Current Distance from
                ' Home: 12", then an empty line, then the field section, with no Yes/No line.
                infoBox += ("Current Distance from Home: " + CStr(Pawns(PawnInx).CurrentDistanceFromHome) + newLine + newLine)
            End If
            ' -1 means the current location matched no matrix field. The field section is then
            ' skipped and the message ends with the blank line written after the distance.
            If Not iMatrix = -1 Then
                ' Indexing Matrixpos needs a real index, and the -1 test above provides one.
                infoBox += ("Field: " + Matrixpos(iMatrix).MyTag + newLine)

                ' The field type is compared with the literal texts HomeEntryPoint and
                ' StartingPoint. Any other value takes the plain branch and names no colour.
                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    ' & is used here because the lookup result is not passed through CStr. &
                    ' converts any operand to text, while + relies on both sides already being
                    ' strings.
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & Matrixpos2HomePoints.Item(Matrixpos(iMatrix).MyTag) & newLine
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    ' Item and item are the same member, because Visual Basic names are not
                    ' case-sensitive. The field's MyTag must be a key in Matrixpos2StartingPoints
                    ' for this lookup to succeed.
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & Matrixpos2StartingPoints.item(Matrixpos(iMatrix).MyTag) & newLine
                Else
                    infoBox += ("Veldtype: " + Matrixpos(iMatrix).VeldType + newLine)
                End If

                ' InUseBy is joined with +, so it has to be text already, unlike the totals above,
                ' which pass through CStr.
                infoBox += ("In use by: " + Matrixpos(iMatrix).InUseBy)
            End If
            ' MsgBox is modal, so this handler does not return until OK is pressed.
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Pawn Information:")
            ' Ends the handler so a debug click never also selects the pawn.
            Exit Sub
        End If

        ' Only records which pawn was clicked and raises PawnSelected; no move is made in this
        ' handler. The control's Tag is the key passed to PawnIndex.
        If e.Button = MouseButtons.Left And ZetMetMuisToegestaan Then
            ' The index must already be in place when PawnSelected becomes True, because the flag
            ' alone does not say which pawn was clicked.
            Dim SenderObject = CType(sender, PictureBox)
            PawnInxClicked = PawnIndex(SenderObject.Tag)
            PawnSelected = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' MouseHover fires once the pointer has rested on the control for the system hover time, and
    ''' only once for each entry into the control.
    ''' </summary>
    Private Sub Black0_MouseHover(sender As Object, e As EventArgs) Handles Black0.MouseHover

        ' Runs only when no highlight is showing, so a pointer resting on a pawn does not redo a
        ' highlight that is already visible.
        If focuskader.Visible = False Then
            Dim SenderObject = CType(sender, PictureBox)
            ' SetSelectPawnToegestaanJN decides whether the frame is then shown. This handler only
            ' passes it the hovered control.
            SetSelectPawnToegestaanJN(SenderObject)
        End If
    End Sub


    ''' <summary>
    ''' Highlights on entry. MouseLeave hides the frame again, so the highlight follows the pointer
    ''' from pawn to pawn.
    ''' </summary>
    Private Sub Black1_MouseEnter(sender As Object, e As EventArgs) Handles Black1.MouseEnter
        ' MouseEnter fires at once, before any hover, so the pawn reaches the same routine without
        ' waiting for the hover delay.
        Dim SenderObject = CType(sender, PictureBox)
        SetSelectPawnToegestaanJN(SenderObject)
    End Sub

    ''' <summary>
    ''' sender is typed Object, so .Bounds is resolved at run time by late binding. Bounds is in the
    ''' coordinates of the pawn's parent, while PointToClient gives form coordinates, so the two
    ''' only agree when the pawn sits directly on the form.
    ''' </summary>
    Private Sub Black1_MouseLeave(sender As Object, e As EventArgs) Handles Black1.MouseLeave
        ' Hiding the frame when the pointer leaves the pawn lets MouseHover highlight again.
        If Not sender.Bounds.Contains(PointToClient(MousePosition)) Then focuskader.Visible = False
    End Sub


    ''' <summary>
    ''' Here the right-click and left-click cases form one If...ElseIf, so at most one of them runs
    ''' per click. In Black0 the Exit Sub gives the same result.
    ''' </summary>
    Private Sub Black1_MouseDown(sender As Object, e As MouseEventArgs) Handles Black1.MouseDown
        ' Same debug dump as Black0_MouseDown; keep all four copies in step when the message
        ' layout changes.
        If e.Button = MouseButtons.Right And DebugRun Then

            Dim newLine As String = vbNewLine
            Dim PawnInx As Integer
            Dim SenderObject = CType(sender, PictureBox)
            PawnInx = PawnIndex(SenderObject.Tag)
            Dim infoBox As String = "Pawn:" + newLine
            Dim iMatrix As Integer = MatrixPos4KwadrantMember(Pawns(PawnInx).MyCurrentLocation)

            infoBox += ("Color: " + Pawns(PawnInx).MyColor + newLine)
            infoBox += ("Alias: " + Pawns(PawnInx).MyAlias + newLine)
            infoBox += ("Pawn Name: " + SenderObject.Name + newLine)
            infoBox += ("Type of Player: " + Pawns(PawnInx).MyTypeOfPlayer + newLine)
            infoBox += ("Base Location: " + Pawns(PawnInx).MyBaseLocation + newLine)
            infoBox += ("Home Entry Location: " + Pawns(PawnInx).MyHomeEntryLocation + newLine)
            infoBox += ("Current Location: " + Pawns(PawnInx).MyCurrentLocation + newLine)

            infoBox += ("Total in Base: " + CStr(AantalInBase(Pawns(PawnInx).MyColor)) + newLine)
            infoBox += ("Total in Field: " + CStr(AantalInVeld(Pawns(PawnInx).MyColor)) + newLine)
            infoBox += ("Total at Home: " + CStr(AantalInHome(Pawns(PawnInx).MyColor)) + newLine)

            If PlayerSequence(CurrentPlayer).MyColor = Pawns(PawnInx).MyColor Then
                infoBox += ("Current Distance from Home: " + CStr(Pawns(PawnInx).CurrentDistanceFromHome) + newLine)
                If Pawns(PawnInx).CanMoveThisGo Then
                    infoBox += ("Can move this turn = Yes" + newLine + newLine)
                Else
                    infoBox += ("Can move this turn = No" + newLine + newLine)
                End If
            Else
                infoBox += ("Current Distance from Home: " + CStr(Pawns(PawnInx).CurrentDistanceFromHome) + newLine + newLine)
            End If
            If Not iMatrix = -1 Then
                infoBox += ("Field: " + Matrixpos(iMatrix).MyTag + newLine)

                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & Matrixpos2HomePoints.Item(Matrixpos(iMatrix).MyTag) & newLine
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & Matrixpos2StartingPoints.item(Matrixpos(iMatrix).MyTag) & newLine
                Else
                    infoBox += ("Veldtype: " + Matrixpos(iMatrix).VeldType + newLine)
                End If

                infoBox += ("In use by: " + Matrixpos(iMatrix).InUseBy)
            End If
            ' OkOnly is the default MsgBox style, so this box is the same as one shown without a
            ' style.
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Pawn Information:")
            Exit Sub

        ElseIf e.Button = MouseButtons.Left And ZetMetMuisToegestaan Then

            ' Same selection as Black0: the index is stored and the flag raised, nothing more.
            Dim SenderObject = CType(sender, PictureBox)
            ' The Tag is passed on exactly as the control holds it; only PawnIndex decides which
            ' pawn it means.
            PawnInxClicked = PawnIndex(SenderObject.Tag)
            PawnSelected = True

        End If

    End Sub

    Private Sub Black1_MouseHover(sender As Object, e As EventArgs) Handles Black1.MouseHover
        ' Re-highlights only if the frame was hidden while the pointer stayed over this pawn.
        If focuskader.Visible = False Then
            Dim SenderObject = CType(sender, PictureBox)
            SetSelectPawnToegestaanJN(SenderObject)
        End If
    End Sub


    ''' <summary>
    ''' Black2 uses the same enter, leave, down and hover handling as Black1. Only the Handles
    ''' clauses tie each handler to its own control.
    ''' </summary>
    Private Sub Black2_MouseEnter(sender As Object, e As EventArgs) Handles Black2.MouseEnter
        Dim SenderObject = CType(sender, PictureBox)
        SetSelectPawnToegestaanJN(SenderObject)
    End Sub

    Private Sub Black2_MouseLeave(sender As Object, e As EventArgs) Handles Black2.MouseLeave
        ' Rectangle.Contains counts the left and top edges as inside and the right and bottom
        ' edges as outside. A pointer resting exactly on the far edge therefore hides the frame.
        If Not sender.Bounds.Contains(PointToClient(MousePosition)) Then focuskader.Visible = False
    End Sub

    ''' <summary>
    ''' Each click reads the game state as it is at that moment, so two right-clicks on one pawn can
    ''' give different reports if a move happened between them.
    ''' </summary>
    Private Sub Black2_MouseDown(sender As Object, e As MouseEventArgs) Handles Black2.MouseDown
        ' Same debug dump as Black0_MouseDown; keep all four copies in step when the message
        ' layout changes.
        If e.Button = MouseButtons.Right And DebugRun Then

            Dim newLine As String = vbNewLine
            Dim PawnInx As Integer
            Dim SenderObject = CType(sender, PictureBox)
            PawnInx = PawnIndex(SenderObject.Tag)
            Dim infoBox As String = "Pawn:" + newLine
            Dim iMatrix As Integer = MatrixPos4KwadrantMember(Pawns(PawnInx).MyCurrentLocation)

            infoBox += ("Color: " + Pawns(PawnInx).MyColor + newLine)
            infoBox += ("Alias: " + Pawns(PawnInx).MyAlias + newLine)
            infoBox += ("Pawn Name: " + SenderObject.Name + newLine)
            infoBox += ("Type of Player: " + Pawns(PawnInx).MyTypeOfPlayer + newLine)
            infoBox += ("Base Location: " + Pawns(PawnInx).MyBaseLocation + newLine)
            infoBox += ("Home Entry Location: " + Pawns(PawnInx).MyHomeEntryLocation + newLine)
            infoBox += ("Current Location: " + Pawns(PawnInx).MyCurrentLocation + newLine)

            infoBox += ("Total in Base: " + CStr(AantalInBase(Pawns(PawnInx).MyColor)) + newLine)
            infoBox += ("Total in Field: " + CStr(AantalInVeld(Pawns(PawnInx).MyColor)) + newLine)
            infoBox += ("Total at Home: " + CStr(AantalInHome(Pawns(PawnInx).MyColor)) + newLine)

            ' A pawn of the player whose turn it is gets one more line than any other pawn: the
            ' Yes/No move line.
            If PlayerSequence(CurrentPlayer).MyColor = Pawns(PawnInx).MyColor Then
                infoBox += ("Current Distance from Home: " + CStr(Pawns(PawnInx).CurrentDistanceFromHome) + newLine)
                If Pawns(PawnInx).CanMoveThisGo Then
                    infoBox += ("Can move this turn = Yes" + newLine + newLine)
                Else
                    infoBox += ("Can move this turn = No" + newLine + newLine)
                End If
            Else
                infoBox += ("Current Distance from Home: " + CStr(Pawns(PawnInx).CurrentDistanceFromHome) + newLine + newLine)
            End If
            If Not iMatrix = -1 Then
                infoBox += ("Field: " + Matrixpos(iMatrix).MyTag + newLine)

                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & Matrixpos2HomePoints.Item(Matrixpos(iMatrix).MyTag) & newLine
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & Matrixpos2StartingPoints.item(Matrixpos(iMatrix).MyTag) & newLine
                Else
                    infoBox += ("Veldtype: " + Matrixpos(iMatrix).VeldType + newLine)
                End If

                infoBox += ("In use by: " + Matrixpos(iMatrix).InUseBy)
            End If
            ' The report is built fresh on every right-click, and none of its text is kept
            ' afterwards.
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Pawn Information:")
            Exit Sub

        ElseIf e.Button = MouseButtons.Left And ZetMetMuisToegestaan Then
            ' A left-click while ZetMetMuisToegestaan is False leaves PawnInxClicked and
            ' PawnSelected as they were, so an earlier choice still stands.
            Dim SenderObject = CType(sender, PictureBox)
            PawnInxClicked = PawnIndex(SenderObject.Tag)
            PawnSelected = True

        End If
    End Sub

    Private Sub Black2_MouseHover(sender As Object, e As EventArgs) Handles Black2.MouseHover
        If focuskader.Visible = False Then
            Dim SenderObject = CType(sender, PictureBox)
            SetSelectPawnToegestaanJN(SenderObject)
        End If
    End Sub

    ''' <summary>
    ''' Black3 is handled just like Black1 and Black2.
    ''' </summary>
    Private Sub Black3_MouseEnter(sender As Object, e As EventArgs) Handles Black3.MouseEnter
        Dim SenderObject = CType(sender, PictureBox)
        SetSelectPawnToegestaanJN(SenderObject)
    End Sub

    Private Sub Black3_MouseLeave(sender As Object, e As EventArgs) Handles Black3.MouseLeave
        ' MousePosition is in screen coordinates. PointToClient converts it to this form's client
        ' area before the bounds test.
        If Not sender.Bounds.Contains(PointToClient(MousePosition)) Then focuskader.Visible = False
    End Sub

    Private Sub Black3_MouseDown(sender As Object, e As MouseEventArgs) Handles Black3.MouseDown
        ' Same debug dump as Black0_MouseDown; keep all four copies in step when the message
        ' layout changes.
        If e.Button = MouseButtons.Right And DebugRun Then

            Dim newLine As String = vbNewLine
            Dim PawnInx As Integer
            Dim SenderObject = CType(sender, PictureBox)
            PawnInx = PawnIndex(SenderObject.Tag)
            Dim infoBox As String = "Pawn:" + newLine
            ' MyCurrentLocation is both shown in the report and used to find the field, so the two
            ' parts of the report describe the same place.
            Dim iMatrix As Integer = MatrixPos4KwadrantMember(Pawns(PawnInx).MyCurrentLocation)

            infoBox += ("Color: " + Pawns(PawnInx).MyColor + newLine)
            infoBox += ("Alias: " + Pawns(PawnInx).MyAlias + newLine)
            infoBox += ("Pawn Name: " + SenderObject.Name + newLine)
            infoBox += ("Type of Player: " + Pawns(PawnInx).MyTypeOfPlayer + newLine)
            infoBox += ("Base Location: " + Pawns(PawnInx).MyBaseLocation + newLine)
            infoBox += ("Home Entry Location: " + Pawns(PawnInx).MyHomeEntryLocation + newLine)
            infoBox += ("Current Location: " + Pawns(PawnInx).MyCurrentLocation + newLine)

            infoBox += ("Total in Base: " + CStr(AantalInBase(Pawns(PawnInx).MyColor)) + newLine)
            infoBox += ("Total in Field: " + CStr(AantalInVeld(Pawns(PawnInx).MyColor)) + newLine)
            infoBox += ("Total at Home: " + CStr(AantalInHome(Pawns(PawnInx).MyColor)) + newLine)

            If PlayerSequence(CurrentPlayer).MyColor = Pawns(PawnInx).MyColor Then
                infoBox += ("Current Distance from Home: " + CStr(Pawns(PawnInx).CurrentDistanceFromHome) + newLine)
                If Pawns(PawnInx).CanMoveThisGo Then
                    infoBox += ("Can move this turn = Yes" + newLine + newLine)
                Else
                    infoBox += ("Can move this turn = No" + newLine + newLine)
                End If
            Else
                infoBox += ("Current Distance from Home: " + CStr(Pawns(PawnInx).CurrentDistanceFromHome) + newLine + newLine)
            End If
            If Not iMatrix = -1 Then
                infoBox += ("Field: " + Matrixpos(iMatrix).MyTag + newLine)

                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & Matrixpos2HomePoints.Item(Matrixpos(iMatrix).MyTag) & newLine
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & Matrixpos2StartingPoints.item(Matrixpos(iMatrix).MyTag) & newLine
                Else
                    infoBox += ("Veldtype: " + Matrixpos(iMatrix).VeldType + newLine)
                End If

                infoBox += ("In use by: " + Matrixpos(iMatrix).InUseBy)
            End If
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Pawn Information:")
            Exit Sub

        ElseIf e.Button = MouseButtons.Left And ZetMetMuisToegestaan Then

            Dim SenderObject = CType(sender, PictureBox)
            PawnInxClicked = PawnIndex(SenderObject.Tag)
            PawnSelected = True

        End If

    End Sub

    ''' <summary>
    ''' If the frame is still showing from another pawn, this hover does nothing until a MouseLeave
    ''' hides the frame.
    ''' </summary>
    Private Sub Black3_MouseHover(sender As Object, e As EventArgs) Handles Black3.MouseHover
        If focuskader.Visible = False Then
            Dim SenderObject = CType(sender, PictureBox)
            SetSelectPawnToegestaanJN(SenderObject)
        End If
    End Sub

End Class
End Namespace
