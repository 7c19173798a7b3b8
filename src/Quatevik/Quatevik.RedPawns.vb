' Handles the mouse for the pawn picture boxes on the board form: Red0 to Red3 each get enter,
' leave, down and hover handlers, and Blue0 gets enter and leave. Entering or hovering passes the
' pawn's PictureBox to SetSelectPawnToegestaanJN. Leaving hides the shared focuskader frame unless
' the pointer is still over the pawn. A left click while ZetMetMuisToegestaan is True turns the
' pawn's Tag into an index through PawnIndex, stores it in PawnInxClicked and sets PawnSelected,
' so the choice is handed on through form state rather than acted on here. A right click while
' Init.DebugRun is True builds a text report from Pawns, the board array Matrixpos and the
' per-colour counters and shows it in a message box.
Namespace Quatevik
Partial Public Class Quatevik
    Inherits System.Windows.Forms.Form

    Private Sub Red0_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Red0.MouseEnter 'overload handles is attached to windwos forms 'designer ge-maked in Designer.vb file
        ' The Object sender is narrowed to PictureBox by implicit conversion, which compiles only
        ' with Option Strict Off and throws InvalidCastException if this handler is ever attached
        ' to a control of another type.
        Dim SenderObject As PictureBox = sender

        ' The check runs on every entry, so a pawn entered again and again is checked each time;
        ' the hover handler below repeats it only while the frame is hidden.
        SetSelectPawnToegestaanJN(SenderObject)
    End Sub
    Private Sub Red0_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Red0.MouseLeave
        ' Leaving the pawn hides the frame, which lets a later hover know the check must be run
        ' again; the frame coming up under a pointer still on the pawn is no leaving.
        If Not sender.Bounds.Contains(PointToClient(MousePosition)) Then focuskader.Visible = False
    End Sub
    ''' <summary>
    ''' Two unrelated actions share this handler, chosen by button: right click for the debug
    ''' report, left click for selection. Any other button does nothing, and so does a right click
    ''' when DebugRun is False, because the ElseIf then fails on its button test.
    ''' </summary>
    Private Sub Red0_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Red0.MouseDown
        ' VB's And evaluates both operands, so Init.DebugRun is read even on a left click; with
        ' plain Boolean operands the result is the same as AndAlso.
        If e.Button = System.Windows.Forms.MouseButtons.Right And Init.DebugRun = True Then

            Dim SenderObject As PictureBox
            Dim PawnInx As Integer

            ' vbCrLf ends each report line, and a doubled newline further down leaves one blank
            ' line between the pawn section and the field section.
            Const newline = vbCrLf
            Dim infoBox As String

            'bepaal welke pawn er wordt aangeklikt
            SenderObject = CType(sender, PictureBox)
            ' The pawn's Tag must hold a value PawnIndex maps to an index into Pawns.
            PawnInx = PawnIndex(SenderObject.Tag)

            infoBox = "Pawn:" & newline
            Dim iMatrix As Integer

            ' MatrixPos4KwadrantMember turns the pawn's current location into an index into
            ' Matrixpos, and -1 is treated below as no board field, in which case the whole field
            ' section is left out of the report.
            iMatrix = MatrixPos4KwadrantMember(Pawns(PawnInx).MyCurrentLocation)

            infoBox = infoBox & "Color: " & Pawns(PawnInx).MyColor & newline
            infoBox = infoBox & "Alias: " & Pawns(PawnInx).MyAlias & newline
            infoBox = infoBox & "Pawn Name: " & SenderObject.Name & newline
            infoBox = infoBox & "Type of Player: " & Pawns(PawnInx).MyTypeOfPlayer & newline
            infoBox = infoBox & "Base Location: " & Pawns(PawnInx).MyBaseLocation & newline
            infoBox = infoBox & "Home Entry Location: " & Pawns(PawnInx).MyHomeEntryLocation & newline
            infoBox = infoBox & "Current Location: " & Pawns(PawnInx).MyCurrentLocation & newline
            ' The three totals are counted per colour from the pawn's MyColor, so every pawn of
            ' one colour shows the same three numbers.
            infoBox = infoBox & "Total in Base: " & AantalInBase(Pawns(PawnInx).MyColor) & newline
            infoBox = infoBox & "Total in Field: " & AantalInVeld(Pawns(PawnInx).MyColor) & newline
            infoBox = infoBox & "Total at Home: " & AantalInHome(Pawns(PawnInx).MyColor) & newline
            ' The move flag is reported only when the pawn's colour matches the colour of
            ' PlayerSequence(CurrentPlayer); for any other colour only the distance is shown. Both
            ' branches end with a blank line before the field section.
            If PlayerSequence(CurrentPlayer).MyColor = Pawns(PawnInx).MyColor Then
                infoBox = infoBox & "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & newline
                If Pawns(PawnInx).CanMoveThisGo = True Then
                    infoBox = infoBox & "Can move this turn = Yes" & newline & newline
                Else
                    infoBox = infoBox & "Can move this turn = No" & newline & newline
                End If

            Else
                infoBox = infoBox & "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & newline & newline
            End If
            ' For example, a pawn whose current location maps to -1 gets a report that stops after
            ' the distance line, with no Field, Veldtype or In use by lines.
            If Not iMatrix = -1 Then
                infoBox = infoBox & "Field: " & Matrixpos(iMatrix).MyTag & newline
                ' Only two field types name an owner: the field's MyTag is used as the key into
                ' MatrixPos2HomePoints or MatrixPos2StartingPoints, and the value found is
                ' appended after "for". Every other type prints just its type name.
                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(Matrixpos(iMatrix).MyTag) & newline
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(Matrixpos(iMatrix).MyTag) & newline
                Else
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & newline
                End If

                ' This is the last line of the message, so it gets no trailing newline.
                infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy
            End If
            ' MsgBox is modal, so this handler does not return until the user closes the report.
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Pawn Information:")

        ElseIf e.Button = System.Windows.Forms.MouseButtons.Left And ZetMetMuisToegestaan = True Then
            'dan mag gespeeld worden zowel door gebruiker als PC

            Dim SenderObject As PictureBox
            Dim PawnInx As Integer

            'bepaal welke pawn er wordt aangeklikt
            SenderObject = CType(sender, PictureBox)
            PawnInx = PawnIndex(SenderObject.Tag)
            ' The click is only recorded here. PawnInxClicked holds the index and PawnSelected
            ' marks that a choice was made; the handler moves nothing itself, and a second click
            ' before the flag is consumed simply overwrites the index.
            PawnInxClicked = PawnInx
            PawnSelected = True
        End If
    End Sub
    ''' <summary>
    ''' The check runs on hover only while focuskader is hidden, so a pawn whose frame is already up
    ''' is not checked twice; once MouseLeave hides the frame, a later hover runs the check again.
    ''' </summary>
    Private Sub Red0_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Red0.MouseHover
        If focuskader.Visible = False Then
            Dim SenderObject As PictureBox = sender
            SetSelectPawnToegestaanJN(SenderObject)
        End If
    End Sub
    ''' <summary>
    ''' Same entry behaviour as Red0: the PictureBox goes to SetSelectPawnToegestaanJN on every
    ''' entry.
    ''' </summary>
    Private Sub Red1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Red1.MouseEnter 'overload handles is attached to windwos forms 'designer ge-maked in Designer.vb file
        Dim SenderObject As PictureBox = sender

        SetSelectPawnToegestaanJN(SenderObject)

    End Sub
    ''' <summary>
    ''' Same leave rule as Red0, where the reason for the bounds test is given.
    ''' </summary>
    Private Sub Red1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Red1.MouseLeave
        ' sender.Bounds is late bound on Object and is measured in the coordinates of the pawn's
        ' parent, while PointToClient converts the screen position into this form's client area.
        ' The test therefore matches only when the pawn's parent is the form itself.
        If Not sender.Bounds.Contains(PointToClient(MousePosition)) Then focuskader.Visible = False
    End Sub
    ''' <summary>
    ''' The body matches Red0's MouseDown line for line, so any change to the report or to the
    ''' selection rule has to be repeated in every pawn's copy.
    ''' </summary>
    Private Sub Red1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Red1.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right And Init.DebugRun = True Then
            Dim SenderObject As PictureBox
            Dim PawnInx As Integer

            Const newline = vbCrLf
            Dim infoBox As String

            'bepaal welke pawn er wordt aangeklikt
            SenderObject = CType(sender, PictureBox)
            ' PawnInx is used unchecked as an index into Pawns for every report line, so PawnIndex
            ' must give a valid index for this pawn's Tag.
            PawnInx = PawnIndex(SenderObject.Tag)

            infoBox = "Pawn:" & newline
            Dim iMatrix As Integer

            iMatrix = MatrixPos4KwadrantMember(Pawns(PawnInx).MyCurrentLocation)

            infoBox = infoBox & "Color: " & Pawns(PawnInx).MyColor & newline
            infoBox = infoBox & "Alias: " & Pawns(PawnInx).MyAlias & newline
            infoBox = infoBox & "Pawn Name: " & SenderObject.Name & newline
            infoBox = infoBox & "Type of Player: " & Pawns(PawnInx).MyTypeOfPlayer & newline
            infoBox = infoBox & "Base Location: " & Pawns(PawnInx).MyBaseLocation & newline
            infoBox = infoBox & "Home Entry Location: " & Pawns(PawnInx).MyHomeEntryLocation & newline
            infoBox = infoBox & "Current Location: " & Pawns(PawnInx).MyCurrentLocation & newline
            infoBox = infoBox & "Total in Base: " & AantalInBase(Pawns(PawnInx).MyColor) & newline
            infoBox = infoBox & "Total in Field: " & AantalInVeld(Pawns(PawnInx).MyColor) & newline
            infoBox = infoBox & "Total at Home: " & AantalInHome(Pawns(PawnInx).MyColor) & newline
            ' The current player's colour is compared with the pawn's colour as given by
            ' PlayerSequence(CurrentPlayer); the movability line appears only on a match.
            If PlayerSequence(CurrentPlayer).MyColor = Pawns(PawnInx).MyColor Then
                infoBox = infoBox & "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & newline
                If Pawns(PawnInx).CanMoveThisGo = True Then
                    infoBox = infoBox & "Can move this turn = Yes" & newline & newline
                Else
                    infoBox = infoBox & "Can move this turn = No" & newline & newline
                End If

            Else
                infoBox = infoBox & "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & newline & newline
            End If
            ' A -1 from MatrixPos4KwadrantMember skips the Field, Veldtype and In use by lines and
            ' leaves the report ending on the blank line.
            If Not iMatrix = -1 Then
                infoBox = infoBox & "Field: " & Matrixpos(iMatrix).MyTag & newline
                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(Matrixpos(iMatrix).MyTag) & newline
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(Matrixpos(iMatrix).MyTag) & newline
                Else
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & newline
                End If

                infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy
            End If
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Pawn Information:")

        ElseIf e.Button = System.Windows.Forms.MouseButtons.Left And ZetMetMuisToegestaan = True Then
            'dan mag gespeeld worden zowel door gebruiker als PC

            Dim SenderObject As PictureBox
            Dim PawnInx As Integer

            'bepaal welke pawn er wordt aangeklikt
            SenderObject = CType(sender, PictureBox)
            PawnInx = PawnIndex(SenderObject.Tag)
            ' Left-click selection for Red1 goes through the same two shared fields as the other
            ' pawns, so the last pawn clicked wins.
            PawnInxClicked = PawnInx
            PawnSelected = True
        End If
    End Sub
    ''' <summary>
    ''' The visible frame acts as the marker that the check has already run for the pawn under the
    ''' pointer.
    ''' </summary>
    Private Sub Red1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Red1.MouseHover
        If focuskader.Visible = False Then
            Dim SenderObject As PictureBox = sender
            SetSelectPawnToegestaanJN(SenderObject)
        End If
    End Sub

    ''' <summary>
    ''' Entering Red2 runs the same check through SetSelectPawnToegestaanJN with this pawn's
    ''' PictureBox.
    ''' </summary>
    Private Sub Red2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Red2.MouseEnter 'overload handles is attached to windwos forms 'designer ge-maked in Designer.vb file
        Dim SenderObject As PictureBox = sender

        SetSelectPawnToegestaanJN(SenderObject)
    End Sub
    Private Sub Red2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Red2.MouseLeave
        ' If the frame appears on top of the pawn, a leave event can fire while the pointer is
        ' still inside the pawn's bounds; the test then keeps the frame shown.
        If Not sender.Bounds.Contains(PointToClient(MousePosition)) Then focuskader.Visible = False
    End Sub
    ''' <summary>
    ''' Red2's copy of the shared click logic: debug report on right click during debug runs,
    ''' selection on left click while mouse moves are allowed.
    ''' </summary>
    Private Sub Red2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Red2.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right And Init.DebugRun = True Then

            Dim SenderObject As PictureBox
            Dim PawnInx As Integer

            Const newline = vbCrLf
            Dim infoBox As String

            'bepaal welke pawn er wordt aangeklikt
            SenderObject = CType(sender, PictureBox)
            PawnInx = PawnIndex(SenderObject.Tag)

            infoBox = "Pawn:" & newline
            Dim iMatrix As Integer

            ' The field lookup depends on MyCurrentLocation alone; the base and home-entry
            ' locations are printed but not looked up.
            iMatrix = MatrixPos4KwadrantMember(Pawns(PawnInx).MyCurrentLocation)

            infoBox = infoBox & "Color: " & Pawns(PawnInx).MyColor & newline
            infoBox = infoBox & "Alias: " & Pawns(PawnInx).MyAlias & newline
            infoBox = infoBox & "Pawn Name: " & SenderObject.Name & newline
            infoBox = infoBox & "Type of Player: " & Pawns(PawnInx).MyTypeOfPlayer & newline
            infoBox = infoBox & "Base Location: " & Pawns(PawnInx).MyBaseLocation & newline
            infoBox = infoBox & "Home Entry Location: " & Pawns(PawnInx).MyHomeEntryLocation & newline
            infoBox = infoBox & "Current Location: " & Pawns(PawnInx).MyCurrentLocation & newline
            infoBox = infoBox & "Total in Base: " & AantalInBase(Pawns(PawnInx).MyColor) & newline
            infoBox = infoBox & "Total in Field: " & AantalInVeld(Pawns(PawnInx).MyColor) & newline
            infoBox = infoBox & "Total at Home: " & AantalInHome(Pawns(PawnInx).MyColor) & newline
            If PlayerSequence(CurrentPlayer).MyColor = Pawns(PawnInx).MyColor Then
                infoBox = infoBox & "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & newline
                If Pawns(PawnInx).CanMoveThisGo = True Then
                    infoBox = infoBox & "Can move this turn = Yes" & newline & newline
                Else
                    infoBox = infoBox & "Can move this turn = No" & newline & newline
                End If

            Else
                infoBox = infoBox & "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & newline & newline
            End If
            If Not iMatrix = -1 Then
                infoBox = infoBox & "Field: " & Matrixpos(iMatrix).MyTag & newline
                ' HomeEntryPoint and StartingPoint fields are the only ones whose owner is looked
                ' up by tag; for other types no dictionary is touched.
                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(Matrixpos(iMatrix).MyTag) & newline
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(Matrixpos(iMatrix).MyTag) & newline
                Else
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & newline
                End If

                infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy
            End If
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Pawn Information:")

        ElseIf e.Button = System.Windows.Forms.MouseButtons.Left And ZetMetMuisToegestaan = True Then
            'dan mag gespeeld worden zowel door gebruiker als PC

            Dim SenderObject As PictureBox
            Dim PawnInx As Integer

            'bepaal welke pawn er wordt aangeklikt
            SenderObject = CType(sender, PictureBox)
            PawnInx = PawnIndex(SenderObject.Tag)
            ' Recording the index before setting PawnSelected means the flag is never True with
            ' this click's index still unwritten, within this handler.
            PawnInxClicked = PawnInx
            PawnSelected = True
        End If
    End Sub
    ''' <summary>
    ''' Hovering Red2 re-runs the check only when no frame is visible.
    ''' </summary>
    Private Sub Red2_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Red2.MouseHover
        If focuskader.Visible = False Then
            Dim SenderObject As PictureBox = sender
            SetSelectPawnToegestaanJN(SenderObject)
        End If
    End Sub
    ''' <summary>
    ''' Red3 follows the same entry rule as the other red pawns.
    ''' </summary>
    Private Sub Red3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Red3.MouseEnter 'overload handles is attached to windwos forms 'designer ge-maked in Designer.vb file
        Dim SenderObject As PictureBox = sender

        SetSelectPawnToegestaanJN(SenderObject)
    End Sub
    Private Sub Red3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Red3.MouseLeave
        If Not sender.Bounds.Contains(PointToClient(MousePosition)) Then focuskader.Visible = False
    End Sub
    ''' <summary>
    ''' Red3's copy of the click logic; the report text and the selection fields match the other
    ''' pawns.
    ''' </summary>
    Private Sub Red3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Red3.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right And Init.DebugRun = True Then

            Dim SenderObject As PictureBox
            Dim PawnInx As Integer

            Const newline = vbCrLf
            Dim infoBox As String

            'bepaal welke pawn er wordt aangeklikt
            SenderObject = CType(sender, PictureBox)
            PawnInx = PawnIndex(SenderObject.Tag)

            infoBox = "Pawn:" & newline
            Dim iMatrix As Integer

            iMatrix = MatrixPos4KwadrantMember(Pawns(PawnInx).MyCurrentLocation)

            infoBox = infoBox & "Color: " & Pawns(PawnInx).MyColor & newline
            infoBox = infoBox & "Alias: " & Pawns(PawnInx).MyAlias & newline
            infoBox = infoBox & "Pawn Name: " & SenderObject.Name & newline
            infoBox = infoBox & "Type of Player: " & Pawns(PawnInx).MyTypeOfPlayer & newline
            infoBox = infoBox & "Base Location: " & Pawns(PawnInx).MyBaseLocation & newline
            infoBox = infoBox & "Home Entry Location: " & Pawns(PawnInx).MyHomeEntryLocation & newline
            infoBox = infoBox & "Current Location: " & Pawns(PawnInx).MyCurrentLocation & newline
            infoBox = infoBox & "Total in Base: " & AantalInBase(Pawns(PawnInx).MyColor) & newline
            infoBox = infoBox & "Total in Field: " & AantalInVeld(Pawns(PawnInx).MyColor) & newline
            infoBox = infoBox & "Total at Home: " & AantalInHome(Pawns(PawnInx).MyColor) & newline
            ' For example, when it is Red's turn, a red pawn's report includes the Yes or No move
            ' line, while a Blue0 report at the same moment would show only its distance.
            If PlayerSequence(CurrentPlayer).MyColor = Pawns(PawnInx).MyColor Then
                infoBox = infoBox & "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & newline
                If Pawns(PawnInx).CanMoveThisGo = True Then
                    infoBox = infoBox & "Can move this turn = Yes" & newline & newline
                Else
                    infoBox = infoBox & "Can move this turn = No" & newline & newline
                End If

            Else
                infoBox = infoBox & "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & newline & newline
            End If
            If Not iMatrix = -1 Then
                infoBox = infoBox & "Field: " & Matrixpos(iMatrix).MyTag & newline
                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(Matrixpos(iMatrix).MyTag) & newline
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(Matrixpos(iMatrix).MyTag) & newline
                Else
                    infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & newline
                End If

                infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy
            End If
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Pawn Information:")

        ElseIf e.Button = System.Windows.Forms.MouseButtons.Left And ZetMetMuisToegestaan = True Then
            'dan mag gespeeld worden zowel door gebruiker als PC

            Dim SenderObject As PictureBox
            Dim PawnInx As Integer

            'bepaal welke pawn er wordt aangeklikt
            SenderObject = CType(sender, PictureBox)
            PawnInx = PawnIndex(SenderObject.Tag)
            PawnInxClicked = PawnInx
            ' From here on the pawn counts as chosen for whatever reads PawnSelected; this handler
            ' never resets the flag.
            PawnSelected = True
        End If
    End Sub
    ''' <summary>
    ''' Same hover re-check as the other pawns, keyed on focuskader being hidden.
    ''' </summary>
    Private Sub Red3_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Red3.MouseHover
        If focuskader.Visible = False Then
            Dim SenderObject As PictureBox = sender
            SetSelectPawnToegestaanJN(SenderObject)
        End If
    End Sub

    ''' <summary>
    ''' In this file Blue0 has only enter and leave handlers, so its clicks and hovers are not
    ''' handled by this code.
    ''' </summary>
    Private Sub Blue0_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Blue0.MouseEnter 'overload handles is attached to windows forms 'designer ge-maked in Designer.vb file
        Dim SenderObject As PictureBox = sender

        SetSelectPawnToegestaanJN(SenderObject)
    End Sub
    ''' <summary>
    ''' Blue0 hides the shared frame under the same bounds test as the red pawns, with the same
    ''' coordinate rule.
    ''' </summary>
    Private Sub Blue0_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Blue0.MouseLeave
        If Not sender.Bounds.Contains(PointToClient(MousePosition)) Then focuskader.Visible = False
    End Sub

End Class
End Namespace
