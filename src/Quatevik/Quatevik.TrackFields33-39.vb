' Shows a right-click debug popup for seven board fields, the picture boxes c33 through c39,
' describing the field and any pawn on it. Each handler runs only while DebugRun is set. It maps
' the clicked PictureBox's Tag to an index through MatrixPos4KwadrantMember and reads that
' Matrixpos entry's VeldType and InUseBy. For entry and starting fields it also adds the value
' looked up by Tag in MatrixPos2HomePoints or MatrixPos2StartingPoints, and when the field is
' occupied it scans Pawns for the matching MyTag. The handlers only read this shared state and
' change nothing on the board.
Imports System.Media
Imports System.Runtime.InteropServices
Imports System.Speech.Synthesis

Namespace Quatevik
Partial Public Class Quatevik
    Inherits System.Windows.Forms.Form

#Region "Form Events - Body"


    ''' <summary>
    ''' Handles a mouse press on c33, and the six handlers below repeat this body line for line, so
    ''' any change to the popup's content must be made in all seven.
    ''' </summary>
    Private Sub c33_MouseDown(sender As Object, e As MouseEventArgs) Handles c33.MouseDown
        ' Both conditions must hold, so a left click, or any click while DebugRun is off, falls
        ' through and does nothing and the popup never appears in normal play.
        If e.Button = MouseButtons.Right And DebugRun Then
            ' The assignment relies on the handler being wired to a PictureBox, whose Tag is the
            ' key shared by every lookup below.
            Dim SenderObject As PictureBox = sender
            ' The Tag is first turned into an index through MatrixPos4KwadrantMember, and that
            ' index then selects the Matrixpos entry read by the rest of the handler.
            Dim iMatrix As Long = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""
            infoBox &= "Field info: " & SenderObject.Tag & vbLf
            ' VeldType decides which extra lookup runs: "HomeEntryPoint" reads
            ' MatrixPos2HomePoints, "StartingPoint" reads MatrixPos2StartingPoints, both keyed by
            ' the same Tag, and every other type prints only its name.
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & vbLf
            Else
                If Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & vbLf
                Else
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & vbLf
                End If
            End If
            infoBox &= "In use by: " & Matrixpos(iMatrix).InUseBy
            ' The text "None" marks an empty field, and only in that case is the pawn scan
            ' skipped, so the popup ends with the InUseBy value.
            If Not Matrixpos(iMatrix).InUseBy = "None" Then
                ' The loop has no early exit, so it visits every pawn and appends one block for
                ' each pawn whose MyTag equals InUseBy; for example, one match gives one block and
                ' two matches give two blocks in Pawns order.
                For Each pawn In Pawns
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
                        infoBox &= "PawnInfo:" & vbLf
                        infoBox &= "My Alias: " & pawn.MyAlias & vbLf
                        infoBox &= "My Color: " & pawn.MyColor & vbLf
                        infoBox &= "My Home Location: " & pawn.MyBaseLocation & vbLf
                        infoBox &= "My Current Location: " & pawn.MyCurrentLocation & vbLf
                        infoBox &= "My PictureName: " & pawn.MyPicBoxName & vbLf
                        ' This line adds no vbLf because it is the last text appended for a pawn.
                        infoBox &= "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If
            ' The message box is modal with a single OK button, so the handler returns only after
            ' the user dismisses it.
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Same debug popup, raised by a press on c34, and the body matches the c33 handler.
    ''' </summary>
    Private Sub c34_MouseDown(sender As Object, e As MouseEventArgs) Handles c34.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox = sender
            ' iMatrix is used only to index Matrixpos, and all three reads below go through this
            ' one index.
            Dim iMatrix As Long = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""
            infoBox &= "Field info: " & SenderObject.Tag & vbLf
            ' For a "HomeEntryPoint" field the popup shows the MatrixPos2HomePoints value for this
            ' Tag after the word " for ".
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & vbLf
            Else
                If Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & vbLf
                Else
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & vbLf
                End If
            End If
            infoBox &= "In use by: " & Matrixpos(iMatrix).InUseBy
            ' The pawn block is built only when the field's InUseBy text differs from "None".
            If Not Matrixpos(iMatrix).InUseBy = "None" Then
                For Each pawn In Pawns
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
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
            ' Every line of the text is joined with vbLf, and the box titled "Field Information"
            ' shows it as separate lines.
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Same debug popup, raised by a press on c35.
    ''' </summary>
    Private Sub c35_MouseDown(sender As Object, e As MouseEventArgs) Handles c35.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox = sender
            Dim iMatrix As Long = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""
            infoBox &= "Field info: " & SenderObject.Tag & vbLf
            ' VeldType is compared as text against two literals, so any other value, including one
            ' spelled differently, takes the plain branch at the innermost Else.
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & vbLf
            Else
                If Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & vbLf
                Else
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & vbLf
                End If
            End If
            ' InUseBy is printed whatever its value, so an empty field shows "None" here before
            ' the scan is skipped.
            infoBox &= "In use by: " & Matrixpos(iMatrix).InUseBy
            If Not Matrixpos(iMatrix).InUseBy = "None" Then
                For Each pawn In Pawns
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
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
    ''' Same debug popup, raised by a press on c36.
    ''' </summary>
    Private Sub c36_MouseDown(sender As Object, e As MouseEventArgs) Handles c36.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox = sender
            ' If the Tag maps to an index outside Matrixpos, the reads of Matrixpos(iMatrix) below
            ' fail before any text is shown.
            Dim iMatrix As Long = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""
            infoBox &= "Field info: " & SenderObject.Tag & vbLf
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & vbLf
            Else
                If Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    ' For a "StartingPoint" field the popup shows the MatrixPos2StartingPoints
                    ' value for this Tag, in the same "Veldtype ... for ..." layout as the entry
                    ' branch.
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & vbLf
                Else
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & vbLf
                End If
            End If
            infoBox &= "In use by: " & Matrixpos(iMatrix).InUseBy
            If Not Matrixpos(iMatrix).InUseBy = "None" Then
                ' Pawns is read in its stored order, so when several pawns match, their blocks
                ' appear in that order.
                For Each pawn In Pawns
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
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
    ''' Same debug popup, raised by a press on c37.
    ''' </summary>
    Private Sub c37_MouseDown(sender As Object, e As MouseEventArgs) Handles c37.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox = sender
            Dim iMatrix As Long = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""
            infoBox &= "Field info: " & SenderObject.Tag & vbLf
            ' Only one of the three Veldtype lines is appended, because the nested If/Else chooses
            ' exactly one branch.
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & vbLf
            Else
                If Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & vbLf
                Else
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & vbLf
                End If
            End If
            infoBox &= "In use by: " & Matrixpos(iMatrix).InUseBy
            If Not Matrixpos(iMatrix).InUseBy = "None" Then
                For Each pawn In Pawns
                    ' A pawn is matched only by comparing its MyTag with the field's InUseBy text,
                    ' and no colour or location check takes part.
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
                        infoBox &= "PawnInfo:" & vbLf
                        infoBox &= "My Alias: " & pawn.MyAlias & vbLf
                        infoBox &= "My Color: " & pawn.MyColor & vbLf
                        infoBox &= "My Home Location: " & pawn.MyBaseLocation & vbLf
                        ' MyCurrentLocation is shown next to MyBaseLocation, so the two can be
                        ' compared in the popup.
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
    ''' Same debug popup, raised by a press on c38.
    ''' </summary>
    Private Sub c38_MouseDown(sender As Object, e As MouseEventArgs) Handles c38.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox = sender
            Dim iMatrix As Long = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""
            ' The Tag is printed exactly as stored, so it is the same key used for every lookup in
            ' this handler.
            infoBox &= "Field info: " & SenderObject.Tag & vbLf
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & vbLf
            Else
                If Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & vbLf
                Else
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & vbLf
                End If
            End If
            infoBox &= "In use by: " & Matrixpos(iMatrix).InUseBy
            ' If InUseBy names a tag that no pawn in Pawns carries, the loop appends nothing and
            ' the popup shows only the field lines.
            If Not Matrixpos(iMatrix).InUseBy = "None" Then
                For Each pawn In Pawns
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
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
    ''' Same debug popup, raised by a press on c39, which is the last of the seven fields handled
    ''' here.
    ''' </summary>
    Private Sub c39_MouseDown(sender As Object, e As MouseEventArgs) Handles c39.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox = sender
            Dim iMatrix As Long = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""
            infoBox &= "Field info: " & SenderObject.Tag & vbLf
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                ' The Tag must be present in MatrixPos2HomePoints when the field is a
                ' "HomeEntryPoint" one, because the item lookup runs with no check first.
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & vbLf
            Else
                If Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & vbLf
                Else
                    infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & vbLf
                End If
            End If
            infoBox &= "In use by: " & Matrixpos(iMatrix).InUseBy
            ' The "None" test is evaluated once, before the scan begins, and the loop then
            ' compares each pawn's MyTag with InUseBy.
            If Not Matrixpos(iMatrix).InUseBy = "None" Then
                For Each pawn In Pawns
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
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
            ' The popup is shown only here, after all lookups have finished, so a failed lookup
            ' earlier means no box appears.
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

#End Region


End Class
End Namespace
