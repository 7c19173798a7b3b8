' Shows a message box describing one board square when the user right-clicks one of the picture
' boxes c26 through c32 during a debug run. All seven handlers have the same body. The clicked
' box's Tag is turned into an index with MatrixPos4KwadrantMember, and that index reads the
' square's VeldType and InUseBy from Matrixpos. For the two special square types, the Tag itself
' is also the key into MatrixPos2HomePoints or MatrixPos2StartingPoints, and InUseBy is then
' matched against the tags of the entries in Pawns. The handlers only read this shared state and
' change nothing on the board.
Option Explicit On
Imports System.Speech
Imports System.Speech.Synthesis


Namespace Quatevik
Partial Public Class Quatevik
    Inherits System.Windows.Forms.Form

#Region "EventsCodes"

    ''' <summary>
    ''' Right-click debug view for square c26. A left click, or any click while DebugRun is False,
    ''' falls through without doing anything.
    ''' </summary>
    Private Sub c26_MouseDown(sender As Object, e As MouseEventArgs) Handles c26.MouseDown
        ' Both conditions must hold, so middle and left clicks are ignored even in a debug run.
        If e.Button = MouseButtons.Right And DebugRun Then

            ' Van de Picturebox ophalen in de Tag staat de Coordinat
            Dim SenderObject As PictureBox = sender
            ' tag omzetten naar matrixpos om het veld te benaderen
            Dim iMatrix As Long = MatrixPos4KwadrantMember(SenderObject.Tag)
            ' The text is built line by line, and each line ends with Chr(10), a line feed, so
            ' MsgBox shows one fact per line.
            Dim infoBox As String = ""

            ' SenderObject.Tag is the square's coordinate. It is printed as is and is also the key
            ' for the owner lookups below, so the sender must be a PictureBox whose Tag is set.
            infoBox = "Field info: " & SenderObject.Tag & Chr(10)

            ' Kijken is het een veld met oriÙntatie erven field

            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                ' The owner colour is looked up by the raw Tag, not by iMatrix.
                ' MatrixPos2HomePoints therefore needs an entry for every tag whose square is a
                ' HomeEntryPoint.
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & Chr(10)

            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                ' This branch works like the HomeEntryPoint branch but is keyed into
                ' MatrixPos2StartingPoints, so every tag whose square is a StartingPoint needs an
                ' entry there.
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & Chr(10)

            Else
                ' Any other VeldType is printed without a lookup, so squares of plain types need
                ' no entry in either table.
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If


            ' InUseBy is compared with pawn.MyTag below, so it holds a pawn tag, or the literal
            ' "None" when the square is empty.
            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy & Chr(10)

            ' The literal "None" skips the pawn search. For example, a StartingPoint square with
            ' InUseBy "None" shows exactly three lines: "Field info: <tag>", "Veldtype:
            ' StartingPoint for <value>" and "In use by: None".
            If Matrixpos(iMatrix).InUseBy <> "None" Then
                ' Every pawn is checked, and the loop does not stop at a match. If InUseBy names
                ' no tag found in Pawns, nothing is added after the "In use by" line.
                For Each pawn In Pawns
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
                        ' One block of pawn details is added per matching pawn. The block's last
                        ' line has no Chr(10), so the "PawnInfo:" of a second matching pawn would
                        ' start on that same line.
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
            ' The Buttons argument is omitted, so the box has only the default OK button and stays
            ' open until the user closes it.
            MsgBox(infoBox, , "Field Information")
        End If
    End Sub


    ''' <summary>
    ''' Right-click debug view for square c27. The body matches c26_MouseDown, so a change to the
    ''' text or the lookups has to be repeated in all seven handlers to keep them alike.
    ''' </summary>
    Private Sub c27_MouseDown(sender As Object, e As MouseEventArgs) Handles c27.MouseDown
        ' Only a right click during a debug run gets past this test.
        If e.Button = MouseButtons.Right And DebugRun Then

            ' Van de Picturebox ophalen in de Tag staat de Coordinat
            Dim SenderObject As PictureBox = sender
            ' tag omzetten naar matrixpos om het veld te benaderen
            Dim iMatrix As Long = MatrixPos4KwadrantMember(SenderObject.Tag)
            ' The empty start value is replaced on the next line, so nothing set here would
            ' survive.
            Dim infoBox As String = ""

            ' The tag always becomes the first line, whichever VeldType branch follows.
            infoBox = "Field info: " & SenderObject.Tag & Chr(10)

            ' Kijken is het een veld met oriÙntatie erven field

            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                ' The lookup is keyed by the raw Tag, as in the c26 handler, and iMatrix is used
                ' only to index Matrixpos.
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & Chr(10)

            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                ' A tag missing from MatrixPos2StartingPoints while its square is a StartingPoint
                ' makes this lookup fail before any box is shown.
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & Chr(10)

            Else
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If


            ' InUseBy is printed even when it is "None", so every box has this line.
            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy & Chr(10)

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
            ' The caption is the same for all seven squares, so the tag on the first line is what
            ' tells the boxes apart.
            MsgBox(infoBox, , "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Right-click debug view for square c28, built in the same steps as for c26.
    ''' </summary>
    Private Sub c28_MouseDown(sender As Object, e As MouseEventArgs) Handles c28.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then

            ' Van de Picturebox ophalen in de Tag staat de Coordinat
            Dim SenderObject As PictureBox = sender
            ' tag omzetten naar matrixpos om het veld te benaderen
            Dim iMatrix As Long = MatrixPos4KwadrantMember(SenderObject.Tag)
            ' The whole text exists only inside this call. Nothing is cached between clicks, so
            ' each box reflects Matrixpos and Pawns at the moment of the click.
            Dim infoBox As String = ""

            ' The Tag is both printed here and passed to MatrixPos4KwadrantMember above, so it
            ' must be a value that method accepts.
            infoBox = "Field info: " & SenderObject.Tag & Chr(10)

            ' Kijken is het een veld met oriÙntatie erven field

            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                ' This line is reached only when VeldType compares equal to the literal
                ' "HomeEntryPoint". A type string that differs from it falls to the Else branch
                ' and gets no lookup.
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & Chr(10)

            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & Chr(10)

            Else
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If


            ' This is the value matched against each pawn's MyTag below.
            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy & Chr(10)

            If Matrixpos(iMatrix).InUseBy <> "None" Then
                For Each pawn In Pawns
                    ' The match is on MyTag, the same kind of value that Matrixpos stores in
                    ' InUseBy.
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
                        infoBox = infoBox & "PawnInfo:" & Chr(10)
                        infoBox = infoBox & "My Alias: " & pawn.MyAlias & Chr(10)
                        infoBox = infoBox & "My Color: " & pawn.MyColor & Chr(10)
                        infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & Chr(10)
                        infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & Chr(10)
                        infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & Chr(10)
                        ' This is the last line of a pawn block, with no trailing Chr(10).
                        infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If
            ' The box is shown only after every line has been built.
            MsgBox(infoBox, , "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Right-click debug view for square c29, in the same steps as c26_MouseDown.
    ''' </summary>
    Private Sub c29_MouseDown(sender As Object, e As MouseEventArgs) Handles c29.MouseDown
        ' With DebugRun False the handler does nothing at all, even on a right click.
        If e.Button = MouseButtons.Right And DebugRun Then

            ' Van de Picturebox ophalen in de Tag staat de Coordinat
            Dim SenderObject As PictureBox = sender
            ' tag omzetten naar matrixpos om het veld te benaderen
            Dim iMatrix As Long = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""

            ' The first line carries the clicked square's tag.
            infoBox = "Field info: " & SenderObject.Tag & Chr(10)

            ' Kijken is het een veld met oriÙntatie erven field

            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                ' A HomeEntryPoint square needs its tag in MatrixPos2HomePoints, or this line
                ' fails.
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & Chr(10)

            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                ' A StartingPoint square needs its tag in MatrixPos2StartingPoints, or this line
                ' fails.
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & Chr(10)

            Else
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If


            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy & Chr(10)

            ' The pawn details are added only for an occupied square.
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
            ' The message box for square c29 is shown here.
            MsgBox(infoBox, , "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Right-click debug view for square c30, identical in behaviour to the c26 handler.
    ''' </summary>
    Private Sub c30_MouseDown(sender As Object, e As MouseEventArgs) Handles c30.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then

            ' Van de Picturebox ophalen in de Tag staat de Coordinat
            Dim SenderObject As PictureBox = sender
            ' tag omzetten naar matrixpos om het veld te benaderen
            Dim iMatrix As Long = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""

            ' The tag heads the text, and the VeldType line follows.
            infoBox = "Field info: " & SenderObject.Tag & Chr(10)

            ' Kijken is het een veld met oriÙntatie erven field

            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & Chr(10)

            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & Chr(10)

            Else
                ' Plain square types show only their VeldType, with no " for " part.
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If


            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy & Chr(10)

            ' An empty square stops the text after the "In use by" line.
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
            ' The box has the default OK button only.
            MsgBox(infoBox, , "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Right-click debug view for square c31, identical in behaviour to the c26 handler.
    ''' </summary>
    Private Sub c31_MouseDown(sender As Object, e As MouseEventArgs) Handles c31.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then

            ' Van de Picturebox ophalen in de Tag staat de Coordinat
            Dim SenderObject As PictureBox = sender
            ' tag omzetten naar matrixpos om het veld te benaderen
            Dim iMatrix As Long = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""

            ' The tag heads the text here as well.
            infoBox = "Field info: " & SenderObject.Tag & Chr(10)

            ' Kijken is het een veld met oriÙntatie erven field

            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & Chr(10)

            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & Chr(10)

            Else
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If


            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy & Chr(10)

            ' The literal "None" marks an empty square, and any other value starts the pawn
            ' search.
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
            ' The box is shown once all lines are built.
            MsgBox(infoBox, , "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Right-click debug view for square c32, the last of the seven identical handlers in this
    ''' file.
    ''' </summary>
    Private Sub c32_MouseDown(sender As Object, e As MouseEventArgs) Handles c32.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then

            ' Van de Picturebox ophalen in de Tag staat de Coordinat
            Dim SenderObject As PictureBox = sender
            ' tag omzetten naar matrixpos om het veld te benaderen
            Dim iMatrix As Long = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""

            ' The tag heads the text, as in the other handlers.
            infoBox = "Field info: " & SenderObject.Tag & Chr(10)

            ' Kijken is het een veld met oriÙntatie erven field

            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & Chr(10)

            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & Chr(10)

            Else
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If


            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy & Chr(10)

            ' The pawn search runs only when the square is occupied.
            If Matrixpos(iMatrix).InUseBy <> "None" Then
                ' Every pawn is compared, and each match adds one block.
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
            ' The same caption is used as for the other six squares.
            MsgBox(infoBox, , "Field Information")
        End If
    End Sub

#End Region

End Class
End Namespace
