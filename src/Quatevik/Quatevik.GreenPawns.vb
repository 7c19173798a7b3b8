' Handles the mouse for the green pawn picture boxes and the first black one on the game form,
' sharing the form's selection state between them. Entering or hovering a pawn passes its picture
' box to SetSelectPawnToegestaanJN. Hovering skips that call while the shared focuskader frame is
' visible, and leaving hides the frame unless the pointer is still over the pawn. A left click,
' when ZetMetMuisToegestaan allows choosing by mouse, stores the pawn's index in PawnInxClicked
' and sets PawnSelected. In a debug run, a right click shows the pawn's state and its board field
' in a message box.
Imports System.Speech
Namespace Quatevik
Partial Public Class Quatevik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Two mouse buttons, two jobs: right shows debug details and left picks the pawn. Any other
    ''' button, or a right click outside a debug run, falls through both tests and does nothing.
    ''' </summary>
    Private Sub Green0_MouseDown(sender As Object, e As MouseEventArgs) Handles Green0.MouseDown
        Dim PawnInx As Integer
        Dim iMatrix As Integer
        Dim infoBox As String
        Dim newLine As String = vbNewLine
        ' The plain And evaluates both sides. Both are Boolean flags with no side effects, so the
        ' result is the same as a short-circuit test.
        If e.Button = MouseButtons.Right And DebugRun = True Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            ' PawnIndex turns the picture box's Tag into an index into Pawns. The left-click
            ' branch uses the same lookup, so both branches address the same pawn for a given
            ' picture box.
            PawnInx = PawnIndex(SenderObject.Tag)
            ' A result of -1 means no board field matched the pawn's current location. The field
            ' section further down is then skipped.
            iMatrix = MatrixPos4KwadrantMember(Pawns(PawnInx).MyCurrentLocation)
            infoBox = "Pawn:" & newLine
            infoBox = infoBox & "Color: " & Pawns(PawnInx).MyColor & newLine
            infoBox = infoBox & "Alias: " & Pawns(PawnInx).MyAlias & newLine
            infoBox = infoBox & "Pawn Name: " & SenderObject.Name & newLine
            infoBox = infoBox & "Type of Player: " & Pawns(PawnInx).MyTypeOfPlayer & newLine
            infoBox = infoBox & "Base Location: " & Pawns(PawnInx).MyBaseLocation & newLine
            infoBox = infoBox & "Home Entry Location: " & Pawns(PawnInx).MyHomeEntryLocation & newLine
            infoBox = infoBox & "Current Location: " & Pawns(PawnInx).MyCurrentLocation & newLine
            ' These three totals are per colour and come from the pawn's MyColor, so every pawn of
            ' one colour shows the same counts.
            infoBox = infoBox & "Total in Base: " & AantalInBase(Pawns(PawnInx).MyColor) & newLine
            infoBox = infoBox & "Total in Field: " & AantalInVeld(Pawns(PawnInx).MyColor) & newLine
            infoBox = infoBox & "Total at Home: " & AantalInHome(Pawns(PawnInx).MyColor) & newLine
            ' Only pawns of the player whose turn it is get the "Can move this turn" line. Either
            ' branch ends with a blank line, so the pawn block is always separated from the field
            ' block. For example, a current-player pawn that may move ends with "Can move this
            ' turn = Yes" and an empty line.
            If PlayerSequence(CurrentPlayer).MyColor = Pawns(PawnInx).MyColor Then
                infoBox = infoBox & "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & newLine
                If Pawns(PawnInx).CanMoveThisGo = True Then
                    infoBox = infoBox & "Can move this turn = Yes" & newLine & newLine
                Else
                    infoBox = infoBox & "Can move this turn = No" & newLine & newLine
                End If
            Else
                infoBox = infoBox & "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & newLine & newLine
            End If
            ' Without a matching field, the box ends after the blank line and shows no Field,
            ' Veldtype or In use by lines.
            If iMatrix <> -1 Then
                infoBox = infoBox & "Field: " & Matrixpos(iMatrix).MyTag & newLine
                ' Entry and starting fields also name the owner found by looking up the field's
                ' MyTag in MatrixPos2HomePoints or MatrixPos2StartingPoints. Any other field type
                ' prints its VeldType alone.
                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(Matrixpos(iMatrix).MyTag) & newLine
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(Matrixpos(iMatrix).MyTag) & newLine
                Else
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & newLine
                End If

                ' This is the last line of the box, so it gets no trailing line break.
                infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy

            End If
            ' The empty Buttons argument gives the default OK-only box, and the handler waits
            ' until it is closed.
            MsgBox(infoBox, , "Pawn Information:")

        ElseIf e.Button = MouseButtons.Left And ZetMetMuisToegestaan = True Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            ' Nothing moves here. The index and the flag stay in the form's fields for other code
            ' to read.
            PawnInxClicked = PawnIndex(SenderObject.Tag)
            PawnSelected = True
        End If
    End Sub

    ''' <summary>
    ''' Skipping the check while focuskader is showing keeps repeated hovers from re-running
    ''' SetSelectPawnToegestaanJN on a pawn that is already framed.
    ''' </summary>
    Private Sub Green0_MouseHover(sender As Object, e As System.EventArgs) Handles Green0.MouseHover
        If focuskader.Visible = False Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            SetSelectPawnToegestaanJN(SenderObject)
        End If
    End Sub

    ''' <summary>
    ''' Unlike hover, entry always runs the check, even when focuskader is already visible from
    ''' another pawn.
    ''' </summary>
    Private Sub Green1_MouseEnter(sender As Object, e As System.EventArgs) Handles Green1.MouseEnter
        Dim SenderObject As PictureBox = CType(sender, PictureBox)
        SetSelectPawnToegestaanJN(SenderObject)
    End Sub

    ''' <summary>
    ''' Leaving hides the shared frame, even if another check had shown it, but the frame coming
    ''' up under the pointer is no leaving. The next entry or hover then starts from a hidden frame.
    ''' </summary>
    Private Sub Green1_MouseLeave(sender As Object, e As System.EventArgs) Handles Green1.MouseLeave
        If Not sender.Bounds.Contains(PointToClient(MousePosition)) Then focuskader.Visible = False
    End Sub

    ''' <summary>
    ''' Same body as Green0_MouseDown, line for line. A change to the info text or to the click
    ''' rules must be made in every pawn's MouseDown handler to keep them consistent.
    ''' </summary>
    Private Sub Green1_MouseDown(sender As Object, e As MouseEventArgs) Handles Green1.MouseDown
        Dim PawnInx As Integer
        Dim iMatrix As Integer
        Dim infoBox As String
        Dim newLine As String = vbNewLine
        If e.Button = MouseButtons.Right And DebugRun = True Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            PawnInx = PawnIndex(SenderObject.Tag)
            ' The -1 case drops the field section, just as for Green0.
            iMatrix = MatrixPos4KwadrantMember(Pawns(PawnInx).MyCurrentLocation)
            infoBox = "Pawn:" & newLine
            infoBox = infoBox & "Color: " & Pawns(PawnInx).MyColor & newLine
            infoBox = infoBox & "Alias: " & Pawns(PawnInx).MyAlias & newLine
            infoBox = infoBox & "Pawn Name: " & SenderObject.Name & newLine
            infoBox = infoBox & "Type of Player: " & Pawns(PawnInx).MyTypeOfPlayer & newLine
            infoBox = infoBox & "Base Location: " & Pawns(PawnInx).MyBaseLocation & newLine
            infoBox = infoBox & "Home Entry Location: " & Pawns(PawnInx).MyHomeEntryLocation & newLine
            infoBox = infoBox & "Current Location: " & Pawns(PawnInx).MyCurrentLocation & newLine
            infoBox = infoBox & "Total in Base: " & AantalInBase(Pawns(PawnInx).MyColor) & newLine
            infoBox = infoBox & "Total in Field: " & AantalInVeld(Pawns(PawnInx).MyColor) & newLine
            infoBox = infoBox & "Total at Home: " & AantalInHome(Pawns(PawnInx).MyColor) & newLine
            ' The comparison is by colour: the pawn is the current player's when its MyColor
            ' equals that of PlayerSequence(CurrentPlayer).
            If PlayerSequence(CurrentPlayer).MyColor = Pawns(PawnInx).MyColor Then
                infoBox = infoBox & "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & newLine
                If Pawns(PawnInx).CanMoveThisGo = True Then
                    infoBox = infoBox & "Can move this turn = Yes" & newLine & newLine
                Else
                    infoBox = infoBox & "Can move this turn = No" & newLine & newLine
                End If
            Else
                infoBox = infoBox & "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & newLine & newLine
            End If
            ' MyTag of the matched field is both printed and used as the key for the owner lookup
            ' below.
            If iMatrix <> -1 Then
                infoBox = infoBox & "Field: " & Matrixpos(iMatrix).MyTag & newLine
                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(Matrixpos(iMatrix).MyTag) & newLine
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(Matrixpos(iMatrix).MyTag) & newLine
                Else
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & newLine
                End If

                infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy

            End If
            MsgBox(infoBox, , "Pawn Information:")

        ElseIf e.Button = MouseButtons.Left And ZetMetMuisToegestaan = True Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            ' This runs only when ZetMetMuisToegestaan is True. A left click at any other time
            ' leaves PawnInxClicked and PawnSelected unchanged.
            PawnInxClicked = PawnIndex(SenderObject.Tag)
            PawnSelected = True
        End If
    End Sub

    ''' <summary>
    ''' Hovering acts as a fallback check. If MouseEnter ran but the frame is hidden, hovering
    ''' re-runs it.
    ''' </summary>
    Private Sub Green1_MouseHover(sender As Object, e As System.EventArgs) Handles Green1.MouseHover
        If focuskader.Visible = False Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            SetSelectPawnToegestaanJN(SenderObject)
        End If
    End Sub

    ''' <summary>
    ''' Every pawn's entry handler hands over the picture box itself, not a pawn index. The callee
    ''' gets the pawn from the control.
    ''' </summary>
    Private Sub Green2_MouseEnter(sender As Object, e As System.EventArgs) Handles Green2.MouseEnter
        Dim SenderObject As PictureBox = CType(sender, PictureBox)
        SetSelectPawnToegestaanJN(SenderObject)
    End Sub

    ''' <summary>
    ''' sender is Object, so Bounds is bound late at run time. The pointer is mapped into the form's
    ''' client coordinates before it is compared with the pawn's Bounds.
    ''' </summary>
    Private Sub Green2_MouseLeave(sender As Object, e As System.EventArgs) Handles Green2.MouseLeave
        If Not sender.Bounds.Contains(PointToClient(MousePosition)) Then focuskader.Visible = False
    End Sub

    ''' <summary>
    ''' Mirror of the other pawn MouseDown handlers, driven entirely by the Tag of the clicked
    ''' picture box.
    ''' </summary>
    Private Sub Green2_MouseDown(sender As Object, e As MouseEventArgs) Handles Green2.MouseDown
        Dim PawnInx As Integer
        Dim iMatrix As Integer
        Dim infoBox As String
        Dim newLine As String = vbNewLine
        If e.Button = MouseButtons.Right And DebugRun = True Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            PawnInx = PawnIndex(SenderObject.Tag)
            ' The field is found from MyCurrentLocation, so the box shows where the pawn stands
            ' now, not its base or home-entry location.
            iMatrix = MatrixPos4KwadrantMember(Pawns(PawnInx).MyCurrentLocation)
            infoBox = "Pawn:" & newLine
            infoBox = infoBox & "Color: " & Pawns(PawnInx).MyColor & newLine
            infoBox = infoBox & "Alias: " & Pawns(PawnInx).MyAlias & newLine
            infoBox = infoBox & "Pawn Name: " & SenderObject.Name & newLine
            infoBox = infoBox & "Type of Player: " & Pawns(PawnInx).MyTypeOfPlayer & newLine
            infoBox = infoBox & "Base Location: " & Pawns(PawnInx).MyBaseLocation & newLine
            infoBox = infoBox & "Home Entry Location: " & Pawns(PawnInx).MyHomeEntryLocation & newLine
            infoBox = infoBox & "Current Location: " & Pawns(PawnInx).MyCurrentLocation & newLine
            infoBox = infoBox & "Total in Base: " & AantalInBase(Pawns(PawnInx).MyColor) & newLine
            infoBox = infoBox & "Total in Field: " & AantalInVeld(Pawns(PawnInx).MyColor) & newLine
            infoBox = infoBox & "Total at Home: " & AantalInHome(Pawns(PawnInx).MyColor) & newLine
            ' For a pawn of another colour, the distance is still shown, but CanMoveThisGo is left
            ' out.
            If PlayerSequence(CurrentPlayer).MyColor = Pawns(PawnInx).MyColor Then
                infoBox = infoBox & "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & newLine
                If Pawns(PawnInx).CanMoveThisGo = True Then
                    infoBox = infoBox & "Can move this turn = Yes" & newLine & newLine
                Else
                    infoBox = infoBox & "Can move this turn = No" & newLine & newLine
                End If
            Else
                infoBox = infoBox & "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & newLine & newLine
            End If
            ' The three field lines appear only for a pawn whose location maps to a board field.
            If iMatrix <> -1 Then
                infoBox = infoBox & "Field: " & Matrixpos(iMatrix).MyTag & newLine
                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(Matrixpos(iMatrix).MyTag) & newLine
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(Matrixpos(iMatrix).MyTag) & newLine
                Else
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & newLine
                End If

                infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy

            End If
            ' Debug details only, shown without changing any game state.
            MsgBox(infoBox, , "Pawn Information:")

        ElseIf e.Button = MouseButtons.Left And ZetMetMuisToegestaan = True Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            ' The Tag lookup gives the index that later code reads from PawnInxClicked.
            PawnInxClicked = PawnIndex(SenderObject.Tag)
            PawnSelected = True
        End If
    End Sub

    ''' <summary>
    ''' This handler has the same guard as the other hover handlers, so all pawns behave alike under
    ''' the pointer.
    ''' </summary>
    Private Sub Green2_MouseHover(sender As Object, e As System.EventArgs) Handles Green2.MouseHover
        If focuskader.Visible = False Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            SetSelectPawnToegestaanJN(SenderObject)
        End If
    End Sub

    ''' <summary>
    ''' Entry runs the selection check on Green3 each time the pointer arrives.
    ''' </summary>
    Private Sub Green3_MouseEnter(sender As Object, e As System.EventArgs) Handles Green3.MouseEnter
        Dim SenderObject As PictureBox = CType(sender, PictureBox)
        SetSelectPawnToegestaanJN(SenderObject)
    End Sub

    ''' <summary>
    ''' If focuskader pops up over the pawn, MouseLeave fires while the pointer is still inside the
    ''' pawn's bounds. In that case the frame stays.
    ''' </summary>
    Private Sub Green3_MouseLeave(sender As Object, e As System.EventArgs) Handles Green3.MouseLeave
        If Not sender.Bounds.Contains(PointToClient(MousePosition)) Then focuskader.Visible = False
    End Sub

    ''' <summary>
    ''' Same debug view and left-click selection as the other green pawns.
    ''' </summary>
    Private Sub Green3_MouseDown(sender As Object, e As MouseEventArgs) Handles Green3.MouseDown
        Dim PawnInx As Integer
        Dim iMatrix As Integer
        Dim infoBox As String
        Dim newLine As String = vbNewLine
        If e.Button = MouseButtons.Right And DebugRun = True Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            PawnInx = PawnIndex(SenderObject.Tag)
            ' If MatrixPos4KwadrantMember returns -1, the message ends after the pawn block.
            iMatrix = MatrixPos4KwadrantMember(Pawns(PawnInx).MyCurrentLocation)
            infoBox = "Pawn:" & newLine
            infoBox = infoBox & "Color: " & Pawns(PawnInx).MyColor & newLine
            infoBox = infoBox & "Alias: " & Pawns(PawnInx).MyAlias & newLine
            infoBox = infoBox & "Pawn Name: " & SenderObject.Name & newLine
            infoBox = infoBox & "Type of Player: " & Pawns(PawnInx).MyTypeOfPlayer & newLine
            infoBox = infoBox & "Base Location: " & Pawns(PawnInx).MyBaseLocation & newLine
            infoBox = infoBox & "Home Entry Location: " & Pawns(PawnInx).MyHomeEntryLocation & newLine
            infoBox = infoBox & "Current Location: " & Pawns(PawnInx).MyCurrentLocation & newLine
            infoBox = infoBox & "Total in Base: " & AantalInBase(Pawns(PawnInx).MyColor) & newLine
            infoBox = infoBox & "Total in Field: " & AantalInVeld(Pawns(PawnInx).MyColor) & newLine
            infoBox = infoBox & "Total at Home: " & AantalInHome(Pawns(PawnInx).MyColor) & newLine
            ' The CurrentPlayer index picks the active entry in PlayerSequence. Its MyColor
            ' decides whether this pawn gets the move line.
            If PlayerSequence(CurrentPlayer).MyColor = Pawns(PawnInx).MyColor Then
                infoBox = infoBox & "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & newLine
                If Pawns(PawnInx).CanMoveThisGo = True Then
                    infoBox = infoBox & "Can move this turn = Yes" & newLine & newLine
                Else
                    infoBox = infoBox & "Can move this turn = No" & newLine & newLine
                End If
            Else
                infoBox = infoBox & "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & newLine & newLine
            End If
            ' The owner lookup happens only for HomeEntryPoint and StartingPoint fields, so only
            ' those field types need a key in the two lookups.
            If iMatrix <> -1 Then
                infoBox = infoBox & "Field: " & Matrixpos(iMatrix).MyTag & newLine
                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(Matrixpos(iMatrix).MyTag) & newLine
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(Matrixpos(iMatrix).MyTag) & newLine
                Else
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & newLine
                End If

                infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy

            End If
            ' The title is the same for every pawn. The pawn's name inside the text tells the
            ' boxes apart.
            MsgBox(infoBox, , "Pawn Information:")

        ElseIf e.Button = MouseButtons.Left And ZetMetMuisToegestaan = True Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            PawnInxClicked = PawnIndex(SenderObject.Tag)
            ' Setting PawnSelected after PawnInxClicked means the index is already stored by the
            ' time the flag is True.
            PawnSelected = True
        End If
    End Sub

    ''' <summary>
    ''' While the frame is visible, hovering leaves the earlier result in place.
    ''' </summary>
    Private Sub Green3_MouseHover(sender As Object, e As System.EventArgs) Handles Green3.MouseHover
        If focuskader.Visible = False Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            SetSelectPawnToegestaanJN(SenderObject)
        End If
    End Sub

    ''' <summary>
    ''' The black pawn uses the same entry check as the green ones, with its own picture box as the
    ''' argument.
    ''' </summary>
    Private Sub Black0_MouseEnter(sender As Object, e As EventArgs) Handles Black0.MouseEnter
        Dim SenderObject As PictureBox = CType(sender, PictureBox)
        SetSelectPawnToegestaanJN(SenderObject)
    End Sub

    ''' <summary>
    ''' Same leave rule as the green pawns: the frame is hidden only when the pointer is really
    ''' outside this pawn's bounds.
    ''' </summary>
    Private Sub Black0_MouseLeave(sender As Object, e As EventArgs) Handles Black0.MouseLeave
        If Not sender.Bounds.Contains(PointToClient(MousePosition)) Then focuskader.Visible = False
    End Sub

End Class
End Namespace
