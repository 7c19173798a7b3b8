' Handles the mouse for the blue pawn picture boxes and the first green one on the game form. A
' left click, when mouse moves are allowed, stores the pawn's index in PawnInxClicked and raises
' PawnSelected, which other code reads. A right click in debug mode builds a report from the Pawns
' array, the per-color counters and the Matrixpos field under the pawn, and shows it in a message
' box. Enter and hover pass the picture box to SetSelectPawnToegestaanJN. Leave hides focuskader
' only when the cursor is really outside the pawn.
Imports System.Windows.Forms
Imports System.Speech.Synthesis
Namespace Quatevik
Partial Public Class Quatevik
    Inherits System.Windows.Forms.Form

    Private Sub Blue0_MouseDown(sender As Object, e As MouseEventArgs) Handles Blue0.MouseDown
        ' The right-click branch runs only when DebugRun is set. Otherwise control falls to the
        ' ElseIf, which tests for the left button, so a right click outside debug mode does
        ' nothing.
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            ' PawnIndex turns the picture box Tag into the index into Pawns, and every lookup
            ' below uses that index. Each pawn picture box therefore needs a Tag that PawnIndex
            ' accepts.
            Dim PawnInx As Integer = PawnIndex(SenderObject.Tag)
            Dim infoBox As String
            infoBox = "Pawn:" & vbCrLf
            Dim iMatrix As Integer
            ' MatrixPos4KwadrantMember maps the pawn's current location to an index into
            ' Matrixpos. The code treats -1 as "no matching field" and then leaves the field
            ' section out of the report.
            iMatrix = MatrixPos4KwadrantMember(Pawns(PawnInx).MyCurrentLocation)
            infoBox &= "Color: " & Pawns(PawnInx).MyColor & vbCrLf
            infoBox &= "Alias: " & Pawns(PawnInx).MyAlias & vbCrLf
            infoBox &= "Pawn Name: " & SenderObject.Name & vbCrLf
            infoBox &= "Type of Player: " & Pawns(PawnInx).MyTypeOfPlayer & vbCrLf
            infoBox &= "Base Location: " & Pawns(PawnInx).MyBaseLocation & vbCrLf
            infoBox &= "Home Entry Location: " & Pawns(PawnInx).MyHomeEntryLocation & vbCrLf
            infoBox &= "Current Location: " & Pawns(PawnInx).MyCurrentLocation & vbCrLf
            ' The three totals are counted per color, not per pawn, so all pawns of one color show
            ' the same numbers.
            infoBox &= "Total in Base: " & AantalInBase(Pawns(PawnInx).MyColor) & vbCrLf
            infoBox &= "Total in Field: " & AantalInVeld(Pawns(PawnInx).MyColor) & vbCrLf
            infoBox &= "Total at Home: " & AantalInHome(Pawns(PawnInx).MyColor) & vbCrLf
            ' The distance is shown for every pawn. The CanMoveThisGo flag is shown only when the
            ' pawn's color equals the color of PlayerSequence(CurrentPlayer), the player whose
            ' turn it is. Both branches end with an empty line, which separates the pawn data from
            ' the field data.
            If PlayerSequence(CurrentPlayer).MyColor = Pawns(PawnInx).MyColor Then
                infoBox &= "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & vbCrLf
                If Pawns(PawnInx).CanMoveThisGo Then
                    infoBox &= "Can move this turn = Yes" & vbCrLf & vbCrLf
                Else
                    infoBox &= "Can move this turn = No" & vbCrLf & vbCrLf
                End If
            Else
                infoBox &= "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & vbCrLf & vbCrLf
            End If
            If iMatrix <> -1 Then
                infoBox &= "Field: " & Matrixpos(iMatrix).MyTag & vbCrLf
                ' For the two special field types, the field's MyTag is used as the key into
                ' MatrixPos2HomePoints or MatrixPos2StartingPoints. The mapped value is appended
                ' after "for". Any other type prints only its name.
                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(Matrixpos(iMatrix).MyTag) & vbCrLf
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(Matrixpos(iMatrix).MyTag) & vbCrLf
                Else
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & vbCrLf
                End If
                ' This last line has no trailing line break, so the message box ends right after
                ' the occupant.
                infoBox &= "In use by: " & Matrixpos(iMatrix).InUseBy
            End If


            ' MsgBox is modal, so the game waits on the UI thread until the report is closed.
            MsgBox(infoBox, , "Pawn Information:")
        ElseIf e.Button = MouseButtons.Left And ZetMetMuisToegestaan Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            Dim PawnInx As Integer = PawnIndex(SenderObject.Tag)
            ' The index is stored before the flag is raised. Anything that sees PawnSelected as
            ' True therefore also finds a valid PawnInxClicked.
            PawnInxClicked = PawnInx
            PawnSelected = True
        End If

    End Sub

    ''' <summary>
    ''' Hover repeats the selection check only while focuskader is hidden. A pointer that rests on a
    ''' pawn after a leave event has hidden the frame gets it refreshed, and a visible frame is not
    ''' reprocessed.
    ''' </summary>
    Private Sub Blue0_MouseHover(sender As Object, e As EventArgs) Handles Blue0.MouseHover
        If focuskader.Visible = False Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            SetSelectPawnToegestaanJN(SenderObject)
        End If
    End Sub


    ''' <summary>
    ''' Enter always runs the selection check for the pawn under the cursor, unlike hover, which
    ''' first looks at focuskader.
    ''' </summary>
    Private Sub Blue1_MouseEnter(sender As Object, e As EventArgs) Handles Blue1.MouseEnter
        Dim SenderObject As PictureBox = CType(sender, PictureBox)
        SetSelectPawnToegestaanJN(SenderObject)
    End Sub

    Private Sub Blue1_MouseLeave(sender As Object, e As EventArgs) Handles Blue1.MouseLeave
        ' Because sender is typed as Object, Bounds is resolved late at run time. Bounds is in the
        ' parent's coordinates, and PointToClient converts the screen MousePosition into this
        ' form's client coordinates. The test matches when the picture box sits directly on the
        ' form. The frame stays up if the leave event fires while the cursor is still inside the
        ' pawn's rectangle.
        If Not sender.Bounds.Contains(PointToClient(MousePosition)) Then focuskader.Visible = False

    End Sub

    ''' <summary>
    ''' This handler builds the same debug report and does the same left-click selection as
    ''' Blue0_MouseDown, here for the Blue1 picture box.
    ''' </summary>
    Private Sub Blue1_MouseDown(sender As Object, e As MouseEventArgs) Handles Blue1.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            ' Because the index comes from the Tag and not from the handler, a wrong Tag on Blue1
            ' would report or select a different pawn.
            Dim PawnInx As Integer = PawnIndex(SenderObject.Tag)
            Dim infoBox As String
            infoBox = "Pawn:" & vbCrLf
            Dim iMatrix As Integer
            iMatrix = MatrixPos4KwadrantMember(Pawns(PawnInx).MyCurrentLocation)
            infoBox &= "Color: " & Pawns(PawnInx).MyColor & vbCrLf
            infoBox &= "Alias: " & Pawns(PawnInx).MyAlias & vbCrLf
            infoBox &= "Pawn Name: " & SenderObject.Name & vbCrLf
            infoBox &= "Type of Player: " & Pawns(PawnInx).MyTypeOfPlayer & vbCrLf
            infoBox &= "Base Location: " & Pawns(PawnInx).MyBaseLocation & vbCrLf
            infoBox &= "Home Entry Location: " & Pawns(PawnInx).MyHomeEntryLocation & vbCrLf
            infoBox &= "Current Location: " & Pawns(PawnInx).MyCurrentLocation & vbCrLf
            infoBox &= "Total in Base: " & AantalInBase(Pawns(PawnInx).MyColor) & vbCrLf
            infoBox &= "Total in Field: " & AantalInVeld(Pawns(PawnInx).MyColor) & vbCrLf
            infoBox &= "Total at Home: " & AantalInHome(Pawns(PawnInx).MyColor) & vbCrLf
            If PlayerSequence(CurrentPlayer).MyColor = Pawns(PawnInx).MyColor Then
                infoBox &= "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & vbCrLf
                If Pawns(PawnInx).CanMoveThisGo Then
                    infoBox &= "Can move this turn = Yes" & vbCrLf & vbCrLf
                Else
                    infoBox &= "Can move this turn = No" & vbCrLf & vbCrLf
                End If
            Else
                infoBox &= "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & vbCrLf & vbCrLf
            End If
            If iMatrix <> -1 Then
                infoBox &= "Field: " & Matrixpos(iMatrix).MyTag & vbCrLf
                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(Matrixpos(iMatrix).MyTag) & vbCrLf
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(Matrixpos(iMatrix).MyTag) & vbCrLf
                Else
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & vbCrLf
                End If
                infoBox &= "In use by: " & Matrixpos(iMatrix).InUseBy
            End If
            MsgBox(infoBox, , "Pawn Information:")
        ElseIf e.Button = MouseButtons.Left And ZetMetMuisToegestaan Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            Dim PawnInx As Integer = PawnIndex(SenderObject.Tag)
            PawnInxClicked = PawnInx
            PawnSelected = True
        End If
    End Sub

    ''' <summary>
    ''' Hover for Blue1 uses the same rule as Blue0: it refreshes only while focuskader is hidden.
    ''' </summary>
    Private Sub Blue1_MouseHover(sender As Object, e As EventArgs) Handles Blue1.MouseHover
        If focuskader.Visible = False Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            SetSelectPawnToegestaanJN(SenderObject)
        End If
    End Sub


    ''' <summary>
    ''' Blue2 gets the same enter, leave, down and hover handling as Blue1, through its own event
    ''' bindings.
    ''' </summary>
    Private Sub Blue2_MouseEnter(sender As Object, e As EventArgs) Handles Blue2.MouseEnter
        Dim SenderObject As PictureBox = CType(sender, PictureBox)
        SetSelectPawnToegestaanJN(SenderObject)
    End Sub

    Private Sub Blue2_MouseLeave(sender As Object, e As EventArgs) Handles Blue2.MouseLeave
        ' This uses the same late-bound bounds test as Blue1_MouseLeave, so it hides the frame
        ' only when the cursor has truly left the picture box.
        If Not sender.Bounds.Contains(PointToClient(MousePosition)) Then focuskader.Visible = False

    End Sub

    Private Sub Blue2_MouseDown(sender As Object, e As MouseEventArgs) Handles Blue2.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            ' The report again starts from the Tag lookup, so Blue2's Tag decides which entry of
            ' Pawns is described.
            Dim PawnInx As Integer = PawnIndex(SenderObject.Tag)
            Dim infoBox As String
            infoBox = "Pawn:" & vbCrLf
            Dim iMatrix As Integer
            iMatrix = MatrixPos4KwadrantMember(Pawns(PawnInx).MyCurrentLocation)
            infoBox &= "Color: " & Pawns(PawnInx).MyColor & vbCrLf
            infoBox &= "Alias: " & Pawns(PawnInx).MyAlias & vbCrLf
            infoBox &= "Pawn Name: " & SenderObject.Name & vbCrLf
            infoBox &= "Type of Player: " & Pawns(PawnInx).MyTypeOfPlayer & vbCrLf
            infoBox &= "Base Location: " & Pawns(PawnInx).MyBaseLocation & vbCrLf
            infoBox &= "Home Entry Location: " & Pawns(PawnInx).MyHomeEntryLocation & vbCrLf
            infoBox &= "Current Location: " & Pawns(PawnInx).MyCurrentLocation & vbCrLf
            infoBox &= "Total in Base: " & AantalInBase(Pawns(PawnInx).MyColor) & vbCrLf
            infoBox &= "Total in Field: " & AantalInVeld(Pawns(PawnInx).MyColor) & vbCrLf
            infoBox &= "Total at Home: " & AantalInHome(Pawns(PawnInx).MyColor) & vbCrLf
            If PlayerSequence(CurrentPlayer).MyColor = Pawns(PawnInx).MyColor Then
                infoBox &= "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & vbCrLf
                If Pawns(PawnInx).CanMoveThisGo Then
                    infoBox &= "Can move this turn = Yes" & vbCrLf & vbCrLf
                Else
                    infoBox &= "Can move this turn = No" & vbCrLf & vbCrLf
                End If
            Else
                infoBox &= "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & vbCrLf & vbCrLf
            End If
            If iMatrix <> -1 Then
                infoBox &= "Field: " & Matrixpos(iMatrix).MyTag & vbCrLf
                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(Matrixpos(iMatrix).MyTag) & vbCrLf
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(Matrixpos(iMatrix).MyTag) & vbCrLf
                Else
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & vbCrLf
                End If
                infoBox &= "In use by: " & Matrixpos(iMatrix).InUseBy
            End If

            MsgBox(infoBox, , "Pawn Information:")
        ElseIf e.Button = MouseButtons.Left And ZetMetMuisToegestaan Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            Dim PawnInx As Integer = PawnIndex(SenderObject.Tag)
            PawnInxClicked = PawnInx
            PawnSelected = True
        End If
    End Sub

    ''' <summary>
    ''' Hover for Blue2 refreshes the selection check only while focuskader is hidden.
    ''' </summary>
    Private Sub Blue2_MouseHover(sender As Object, e As EventArgs) Handles Blue2.MouseHover
        If focuskader.Visible = False Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            SetSelectPawnToegestaanJN(SenderObject)
        End If
    End Sub


    ''' <summary>
    ''' Blue3 repeats the Blue1 and Blue2 pattern for the last blue pawn.
    ''' </summary>
    Private Sub Blue3_MouseEnter(sender As Object, e As EventArgs) Handles Blue3.MouseEnter
        Dim SenderObject As PictureBox = CType(sender, PictureBox)
        SetSelectPawnToegestaanJN(SenderObject)
    End Sub

    Private Sub Blue3_MouseLeave(sender As Object, e As EventArgs) Handles Blue3.MouseLeave
        ' Same leave rule as the other pawns: focuskader is hidden only when the cursor is outside
        ' Blue3's rectangle.
        If Not sender.Bounds.Contains(PointToClient(MousePosition)) Then focuskader.Visible = False
    End Sub

    Private Sub Blue3_MouseDown(sender As Object, e As MouseEventArgs) Handles Blue3.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            Dim PawnInx As Integer = PawnIndex(SenderObject.Tag)
            Dim infoBox As String
            infoBox = "Pawn:" & vbCrLf
            Dim iMatrix As Integer
            ' As with the other pawns, a location that does not map to a field yields -1, and the
            ' report then stops after the distance lines.
            iMatrix = MatrixPos4KwadrantMember(Pawns(PawnInx).MyCurrentLocation)
            infoBox &= "Color: " & Pawns(PawnInx).MyColor & vbCrLf
            infoBox &= "Alias: " & Pawns(PawnInx).MyAlias & vbCrLf
            infoBox &= "Pawn Name: " & SenderObject.Name & vbCrLf
            infoBox &= "Type of Player: " & Pawns(PawnInx).MyTypeOfPlayer & vbCrLf
            infoBox &= "Base Location: " & Pawns(PawnInx).MyBaseLocation & vbCrLf
            infoBox &= "Home Entry Location: " & Pawns(PawnInx).MyHomeEntryLocation & vbCrLf
            infoBox &= "Current Location: " & Pawns(PawnInx).MyCurrentLocation & vbCrLf
            infoBox &= "Total in Base: " & AantalInBase(Pawns(PawnInx).MyColor) & vbCrLf
            infoBox &= "Total in Field: " & AantalInVeld(Pawns(PawnInx).MyColor) & vbCrLf
            infoBox &= "Total at Home: " & AantalInHome(Pawns(PawnInx).MyColor) & vbCrLf
            If PlayerSequence(CurrentPlayer).MyColor = Pawns(PawnInx).MyColor Then
                infoBox &= "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & vbCrLf
                If Pawns(PawnInx).CanMoveThisGo Then
                    infoBox &= "Can move this turn = Yes" & vbCrLf & vbCrLf
                Else
                    infoBox &= "Can move this turn = No" & vbCrLf & vbCrLf
                End If
            Else
                infoBox &= "Current Distance from Home: " & Pawns(PawnInx).CurrentDistanceFromHome & vbCrLf & vbCrLf
            End If
            If iMatrix <> -1 Then
                infoBox &= "Field: " & Matrixpos(iMatrix).MyTag & vbCrLf
                If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(Matrixpos(iMatrix).MyTag) & vbCrLf
                ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(Matrixpos(iMatrix).MyTag) & vbCrLf
                Else
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & vbCrLf
                End If
                infoBox &= "In use by: " & Matrixpos(iMatrix).InUseBy
            End If

            MsgBox(infoBox, , "Pawn Information:")
        ElseIf e.Button = MouseButtons.Left And ZetMetMuisToegestaan Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            ' Blue3's left click writes to the same two shared fields as every other pawn handler,
            ' so the selection is not tied to a color.
            Dim PawnInx As Integer = PawnIndex(SenderObject.Tag)
            PawnInxClicked = PawnInx
            PawnSelected = True
        End If
    End Sub

    ''' <summary>
    ''' Hover for Blue3 refreshes only while focuskader is hidden, as with the other blue pawns.
    ''' </summary>
    Private Sub Blue3_MouseHover(sender As Object, e As EventArgs) Handles Blue3.MouseHover
        If focuskader.Visible = False Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            SetSelectPawnToegestaanJN(SenderObject)
        End If
    End Sub

    ''' <summary>
    ''' The green pawn uses the same SetSelectPawnToegestaanJN call as the blue ones. Which pawn may
    ''' be selected is therefore decided there, not by the handler.
    ''' </summary>
    Private Sub Green0_MouseEnter(sender As Object, e As EventArgs) Handles Green0.MouseEnter
        Dim SenderObject As PictureBox = CType(sender, PictureBox)
        SetSelectPawnToegestaanJN(SenderObject)
    End Sub

    ''' <summary>
    ''' The leave test for Green0 is identical to the blue pawns and relies on the same late-bound
    ''' Bounds property.
    ''' </summary>
    Private Sub Green0_MouseLeave(sender As Object, e As EventArgs) Handles Green0.MouseLeave
        If Not sender.Bounds.Contains(PointToClient(MousePosition)) Then focuskader.Visible = False
    End Sub

End Class
End Namespace
