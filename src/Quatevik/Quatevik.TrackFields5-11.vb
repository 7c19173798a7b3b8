' Shows a debug-only information box when one of the board fields c5 through c11 is right-clicked.
' Each handler turns the clicked PictureBox's Tag into an index with MatrixPos4KwadrantMember and
' reads that field's type and occupant from Matrixpos. For home entry and starting fields, it also
' adds the owner found by Tag in MatrixPos2HomePoints or MatrixPos2StartingPoints. When the field
' is occupied, the occupant is matched against each entry in Pawns and the matching pawn's details
' are appended. All seven handlers run the same steps and share DebugRun and the board tables with
' the rest of this partial form class, so those tables must be filled before a right-click can be
' answered.
Imports System.Speech.Synthesis
Imports System.Media

Namespace Quatevik
Partial Public Class Quatevik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bound only to c5 through the Handles clause. The body never names c5 and reads everything
    ''' from sender, so the same text works for any field PictureBox. The CType to PictureBox throws
    ''' InvalidCastException if the handler is attached to a control of another type.
    ''' </summary>
    Private Sub c5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c5.MouseDown

        ' Left clicks, and any click while DebugRun is False, do nothing. VB's And evaluates both
        ' sides here; with two Boolean operands the result matches AndAlso, only without
        ' short-circuiting.
        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim iMatrix As Long
            ' The index comes from the Tag, not from the control's name, so the Tags on the board
            ' PictureBoxes must match the keys MatrixPos4KwadrantMember works with.
            iMatrix = MatrixPos4KwadrantMember(CType(sender, PictureBox).Tag)
            Dim infoBox As String = ""
            ' Lines are separated with Chr(10), a bare line feed, which MsgBox shows as a line
            ' break. Tag is an Object, and & turns it into its string form.
            infoBox = "Field info: " & CType(sender, PictureBox).Tag & Chr(10)

            '--------------------------------------------------------------------------------------------------------------------------------------
            '------------------------------ Debug User Information Serction FIELD -----------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------------------------------
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                ' Only the two field types tested here get an owner suffix after " for ". The
                ' lookup result is appended as text and closed with a line feed.
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for "
                ' This is looked up by the Tag, not by iMatrix, so MatrixPos2HomePoints must
                ' be keyed with the same Tag text the board fields carry.
                infoBox = infoBox & MatrixPos2HomePoints.item(CType(sender, PictureBox).Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                ' Same pattern as the home entry branch, but the owner comes from
                ' MatrixPos2StartingPoints, also keyed by the Tag.
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for "
                infoBox = infoBox & MatrixPos2StartingPoints.item(CType(sender, PictureBox).Tag) & Chr(10)
            Else
                ' Every other field type is printed by its VeldType string alone, with no extra
                ' lookup. A new field type therefore needs no change here unless it should also
                ' show an owner.
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            ' No line feed follows the occupant, so a pawn's "PawnInfo:" heading is appended
            ' directly after this value. Example: an empty field tagged T ends with three lines:
            ' "Field info: T", its Veldtype line, and "In use by: None".
            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy
            '--------------------------------------------------------------------------------------------------------------------------------------
            '------------------------------ Debug User Information Serction PAWN ------------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------------------------------
            If Matrixpos(iMatrix).InUseBy <> "None" Then
                ' "None" marks an empty field; any other InUseBy value is taken as a pawn tag and
                ' searched for in Pawns. The loop does not stop at the first match, so every pawn
                ' whose MyTag equals the occupant adds its own block. If none matches, only the
                ' field lines are shown.
                For Each pawn In Pawns
                    ' The match is on MyTag alone, so a pawn is listed only when its MyTag equals
                    ' the text stored in InUseBy for this field.
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
                        infoBox = infoBox & "PawnInfo:" & Chr(10)
                        infoBox = infoBox & "My Alias: " & pawn.MyAlias & Chr(10)
                        infoBox = infoBox & "My Color: " & pawn.MyColor & Chr(10)
                        infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & Chr(10)
                        infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & Chr(10)
                        infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & Chr(10)
                        ' The final detail has no trailing line feed, so the message ends on this
                        ' value.
                        infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If
            ' MsgBox is modal: the handler, and with it the form's UI thread, waits here until OK
            ' is pressed.
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
        End If

    End Sub
    ''' <summary>
    ''' Handler for c6 with the same body as c5's; the two differ only in the Handles clause. A
    ''' change to the shown text or lookups has to be made in all seven handlers to keep their
    ''' output consistent.
    ''' </summary>
    Private Sub c6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c6.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim iMatrix As Long
            ' As in every handler here, the index depends only on sender's Tag, which is why the
            ' body works unchanged for whichever control the Handles clause names.
            iMatrix = MatrixPos4KwadrantMember(CType(sender, PictureBox).Tag)
            Dim infoBox As String = ""
            infoBox = "Field info: " & CType(sender, PictureBox).Tag & Chr(10)
            '--------------------------------------------------------------------------------------------------------------------------------------
            '------------------------------ Debug User Information Serction FIELD -----------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------------------------------
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for "
                infoBox = infoBox & MatrixPos2HomePoints.item(CType(sender, PictureBox).Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for "
                ' The field table and this map have to agree: a field whose VeldType is
                ' StartingPoint must also have its Tag as a key in MatrixPos2StartingPoints for
                ' its owner to be shown.
                infoBox = infoBox & MatrixPos2StartingPoints.item(CType(sender, PictureBox).Tag) & Chr(10)
            Else
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy
            '--------------------------------------------------------------------------------------------------------------------------------------
            '------------------------------ Debug User Information Serction PAWN ------------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------------------------------
            If Matrixpos(iMatrix).InUseBy <> "None" Then
                ' Pawns is walked in full on each right-click, and its order decides the order of
                ' the blocks when more than one pawn matches.
                For Each pawn In Pawns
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
        End If

    End Sub
    ''' <summary>
    ''' Handler for c7. Its output depends only on Matrixpos, the two owner maps and Pawns as they
    ''' stand at the moment of the click.
    ''' </summary>
    Private Sub c7_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c7.MouseDown

        ' DebugRun is read on each click, so turning it on or off takes effect for the next
        ' right-click without rebinding any handler.
        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim iMatrix As Long
            iMatrix = MatrixPos4KwadrantMember(CType(sender, PictureBox).Tag)
            Dim infoBox As String = ""
            infoBox = "Field info: " & CType(sender, PictureBox).Tag & Chr(10)
            '--------------------------------------------------------------------------------------------------------------------------------------
            '------------------------------ Debug User Information Serction FIELD -----------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------------------------------
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for "
                ' Owner text for a home entry field. & converts the map's value to text, whatever
                ' its type.
                infoBox = infoBox & MatrixPos2HomePoints.item(CType(sender, PictureBox).Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for "
                infoBox = infoBox & MatrixPos2StartingPoints.item(CType(sender, PictureBox).Tag) & Chr(10)
            Else
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            ' The occupant is printed exactly as stored, including the "None" marker for an empty
            ' field.
            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy
            '--------------------------------------------------------------------------------------------------------------------------------------
            '------------------------------ Debug User Information Serction PAWN ------------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------------------------------
            If Matrixpos(iMatrix).InUseBy <> "None" Then
                For Each pawn In Pawns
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
            ' The caption "Field Information" is the same in all seven handlers; only the body
            ' text differs between fields.
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
        End If

    End Sub
    ''' <summary>
    ''' Handler for c8 with the same steps. MouseDown fires as soon as the button is pressed, so the
    ''' box appears on press rather than on release.
    ''' </summary>
    Private Sub c8_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c8.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim iMatrix As Long
            ' sender is cast to PictureBox again for each use of Tag; every cast refers to the
            ' same control that raised the event.
            iMatrix = MatrixPos4KwadrantMember(CType(sender, PictureBox).Tag)
            Dim infoBox As String = ""
            infoBox = "Field info: " & CType(sender, PictureBox).Tag & Chr(10)
            '--------------------------------------------------------------------------------------------------------------------------------------
            '------------------------------ Debug User Information Serction FIELD -----------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------------------------------
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for "
                infoBox = infoBox & MatrixPos2HomePoints.item(CType(sender, PictureBox).Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for "
                infoBox = infoBox & MatrixPos2StartingPoints.item(CType(sender, PictureBox).Tag) & Chr(10)
            Else
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy
            '--------------------------------------------------------------------------------------------------------------------------------------
            '------------------------------ Debug User Information Serction PAWN ------------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------------------------------
            If Matrixpos(iMatrix).InUseBy <> "None" Then
                For Each pawn In Pawns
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
        End If

    End Sub
    ''' <summary>
    ''' Handler for c9. Nothing in the body writes to Matrixpos, Pawns or the owner maps, so a
    ''' right-click only reads game state and leaves it as it was.
    ''' </summary>
    Private Sub c9_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c9.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim iMatrix As Long
            iMatrix = MatrixPos4KwadrantMember(CType(sender, PictureBox).Tag)
            Dim infoBox As String = ""
            ' If Tag is Nothing, & treats it as an empty string, giving "Field info: " with
            ' nothing after it.
            infoBox = "Field info: " & CType(sender, PictureBox).Tag & Chr(10)
            '--------------------------------------------------------------------------------------------------------------------------------------
            '------------------------------ Debug User Information Serction FIELD -----------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------------------------------
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for "
                infoBox = infoBox & MatrixPos2HomePoints.item(CType(sender, PictureBox).Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for "
                infoBox = infoBox & MatrixPos2StartingPoints.item(CType(sender, PictureBox).Tag) & Chr(10)
            Else
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy
            '--------------------------------------------------------------------------------------------------------------------------------------
            '------------------------------ Debug User Information Serction PAWN ------------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------------------------------
            If Matrixpos(iMatrix).InUseBy <> "None" Then
                ' Each pawn's MyTag is compared with Matrixpos(iMatrix).InUseBy, which is re-read
                ' from the array on every pass rather than held in a local.
                For Each pawn In Pawns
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
        End If

    End Sub
    ''' <summary>
    ''' Handler for c10 with the same steps. Only the home entry and starting branches add text
    ''' beyond the field line and the occupant before the pawn search.
    ''' </summary>
    Private Sub c10_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c10.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim iMatrix As Long
            iMatrix = MatrixPos4KwadrantMember(CType(sender, PictureBox).Tag)
            Dim infoBox As String = ""
            infoBox = "Field info: " & CType(sender, PictureBox).Tag & Chr(10)
            '--------------------------------------------------------------------------------------------------------------------------------------
            '------------------------------ Debug User Information Serction FIELD -----------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------------------------------
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for "
                infoBox = infoBox & MatrixPos2HomePoints.item(CType(sender, PictureBox).Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for "
                infoBox = infoBox & MatrixPos2StartingPoints.item(CType(sender, PictureBox).Tag) & Chr(10)
            Else
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy
            '--------------------------------------------------------------------------------------------------------------------------------------
            '------------------------------ Debug User Information Serction PAWN ------------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------------------------------
            If Matrixpos(iMatrix).InUseBy <> "None" Then
                ' Example: if two entries in Pawns carried the occupant's tag, their two blocks
                ' would be appended one after the other, the second starting right after the first
                ' one's "My Type of Player" value.
                For Each pawn In Pawns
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
        End If
    End Sub
    ''' <summary>
    ''' Handler for c11, the last field in this file. It follows the same sequence: index from Tag,
    ''' field type with an optional owner, occupant, matching pawn details, then a modal box.
    ''' </summary>
    Private Sub c11_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c11.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim iMatrix As Long
            iMatrix = MatrixPos4KwadrantMember(CType(sender, PictureBox).Tag)
            Dim infoBox As String = ""
            infoBox = "Field info: " & CType(sender, PictureBox).Tag & Chr(10)
            '--------------------------------------------------------------------------------------------------------------------------------------
            '------------------------------ Debug User Information Serction FIELD -----------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------------------------------
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for "
                infoBox = infoBox & MatrixPos2HomePoints.item(CType(sender, PictureBox).Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for "
                infoBox = infoBox & MatrixPos2StartingPoints.item(CType(sender, PictureBox).Tag) & Chr(10)
            Else
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            ' For an occupied field, the occupant value runs straight into the pawn block. For
            ' example, occupant P with one matching pawn gives "In use by: PPawnInfo:" on one
            ' line, followed by the detail lines.
            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy
            '--------------------------------------------------------------------------------------------------------------------------------------
            '------------------------------ Debug User Information Serction PAWN ------------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------------------------------
            If Matrixpos(iMatrix).InUseBy <> "None" Then
                For Each pawn In Pawns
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
            ' The string is built fresh on every right-click, so no text carries over from one
            ' click to the next.
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

End Class
End Namespace
