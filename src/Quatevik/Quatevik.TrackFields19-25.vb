Imports System.Speech.Synthesis

Namespace Quatevik
Partial Public Class Quatevik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Debug aid for one board square: it reports the square's type, the owner of start and
    ''' home-entry squares, and the pawn standing on it.
    ''' </summary>
    Private Sub c19_MouseDown(sender As Object, e As MouseEventArgs) Handles c19.MouseDown

        ' Only a right click during a debug run builds the message. Every other click leaves
        ' without touching the board tables.
        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            ' CType throws InvalidCastException if this handler is ever attached to a control that
            ' is not a PictureBox.
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            ' iMatrix is a Long, but array indexes are Integer, so each Matrixpos(iMatrix) access
            ' narrows it. A value outside the Integer range would raise OverflowException at the
            ' first read of the square.
            Dim iMatrix As Long
            ' The PictureBox Tag is the only key used for every lookup in this handler. The Tags
            ' set on the squares and the keys of the board tables must therefore agree.
            iMatrix = MatrixPos4KwadrantMember(SenderObject.Tag)
            ' infoBox is local and built anew on every right click, so nothing from an earlier
            ' inspection carries over into the next message.
            Dim infoBox As String = ""

            ' Tag is an Object and & turns it into text. A Tag of Nothing adds no characters, so
            ' this first line would then read only "Field info: ".
            infoBox = "Field info: " & SenderObject.Tag & Chr(10)
            ' VeldType is matched as an exact string. Only home-entry and starting squares get an
            ' owner lookup, so MatrixPos2HomePoints and MatrixPos2StartingPoints only need entries
            ' for Tags of those square types.
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                ' No Try block surrounds the owner lookups, so any exception they raise leaves the
                ' handler before MsgBox and no box appears for that square.
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                ' The branches exclude each other. A square that matched HomeEntryPoint never
                ' reaches this lookup, so for this message a Tag needs an entry in at most one of
                ' the two owner tables.
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & Chr(10)
            Else
                ' This branch touches neither owner table, so squares of any other type only need
                ' their Matrixpos record to be inspected.
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            ' This line is written for every square, so the shortest message has three lines
            ' (Field info, Veldtype and In use by), each ended by a line feed.
            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy & Chr(10)

            ' "None" marks an empty square. Any other value is compared against each pawn's MyTag.
            If Matrixpos(iMatrix).InUseBy <> "None" Then
                ' The loop does not stop at the first match, so every pawn whose MyTag equals
                ' InUseBy gets its own block. If no pawn matches, the message ends after the "In
                ' use by" line.
                For Each pawn As PawnRecord In Pawns
                    ' The match is plain equality of the two values with no trimming, so a tag
                    ' with stray spaces on either side would find no pawn.
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
                        ' Example: with exactly one matching pawn the message grows from three
                        ' lines to ten, this header plus six field lines.
                        infoBox = infoBox & "PawnInfo:" & Chr(10)
                        infoBox = infoBox & "My Alias: " & pawn.MyAlias & Chr(10)
                        infoBox = infoBox & "My Color: " & pawn.MyColor & Chr(10)
                        infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & Chr(10)
                        infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & Chr(10)
                        infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & Chr(10)
                        ' This line has no trailing line feed, so a block for a second matching
                        ' pawn would start on the same line.
                        infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer

                    End If
                Next
            End If
            ' MsgBox blocks until OK is pressed, and each Chr(10) shows as a line break in the
            ' dialog.
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")

        End If

    End Sub
    ''' <summary>
    ''' Same body as c19_MouseDown. A change to the lookups or the message text has to be repeated
    ''' in every handler from c19 through c25.
    ''' </summary>
    Private Sub c20_MouseDown(sender As Object, e As MouseEventArgs) Handles c20.MouseDown

        ' And evaluates both operands, unlike AndAlso, so DebugRun is read on every mouse down on
        ' c20, left clicks included. The outcome is the same either way.
        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            Dim iMatrix As Long
            iMatrix = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""

            infoBox = "Field info: " & SenderObject.Tag & Chr(10)
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & Chr(10)
            Else
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            ' The handler assigns nothing but its own locals, so inspecting a square leaves
            ' Matrixpos, both owner tables and every pawn unchanged.
            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy & Chr(10)

            If Matrixpos(iMatrix).InUseBy <> "None" Then
                For Each pawn As PawnRecord In Pawns
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
                        infoBox = infoBox & "PawnInfo:" & Chr(10)
                        infoBox = infoBox & "My Alias: " & pawn.MyAlias & Chr(10)
                        infoBox = infoBox & "My Color: " & pawn.MyColor & Chr(10)
                        infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & Chr(10)
                        infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & Chr(10)
                        infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & Chr(10)
                        ' Example: two matching pawns give 16 lines, not 17. That is three square
                        ' lines, seven for the first block, then six, because the second
                        ' "PawnInfo:" header joins this unterminated line.
                        infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer

                    End If
                Next
            End If
            ' MsgBoxStyle.OkOnly has the value 0, so this box is the same as the one shown by the
            ' c26 to c32 handlers, which leave the style argument out.
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")

        End If

    End Sub
    ''' <summary>
    ''' Same body as c19_MouseDown; keep the two in step.
    ''' </summary>
    Private Sub c21_MouseDown(sender As Object, e As MouseEventArgs) Handles c21.MouseDown

        ' MouseDown fires when the button goes down, so the box opens before the right button is
        ' released.
        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            Dim iMatrix As Long
            ' From here on the square record is reached through iMatrix, while the owner tables
            ' below are still keyed by the Tag itself.
            iMatrix = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""

            infoBox = "Field info: " & SenderObject.Tag & Chr(10)
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & Chr(10)
            Else
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy & Chr(10)

            If Matrixpos(iMatrix).InUseBy <> "None" Then
                For Each pawn As PawnRecord In Pawns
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
            ' The Handles clause wires this sub to c21 alone. Another square gets this inspector
            ' only through its own handler or its own Handles entry.
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")

        End If

    End Sub

    ''' <summary>
    ''' Same body as c19_MouseDown; keep the two in step.
    ''' </summary>
    Private Sub c22_MouseDown(sender As Object, e As MouseEventArgs) Handles c22.MouseDown

        ' Handles c22.MouseDown only compiles if c22 is declared WithEvents on the form, and that
        ' declaration is how this sub receives the square's mouse events.
        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            Dim iMatrix As Long
            ' Any exception from MatrixPos4KwadrantMember is likewise uncaught and ends the
            ' handler before the message is built.
            iMatrix = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""

            infoBox = "Field info: " & SenderObject.Tag & Chr(10)
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & Chr(10)
            Else
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy & Chr(10)

            If Matrixpos(iMatrix).InUseBy <> "None" Then
                ' Pawns is walked in its own enumeration order, so when several pawns match, their
                ' blocks appear in that same order.
                For Each pawn As PawnRecord In Pawns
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
            ' Every inspector uses the same title, so only the Field info line with the Tag tells
            ' which square the box describes.
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")

        End If

    End Sub

    ''' <summary>
    ''' Same body as c19_MouseDown; keep the two in step.
    ''' </summary>
    Private Sub c23_MouseDown(sender As Object, e As MouseEventArgs) Handles c23.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            ' The c26 to c32 handlers assign sender straight to a PictureBox instead of calling
            ' CType. Both fail with InvalidCastException when sender is of another type.
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            Dim iMatrix As Long
            iMatrix = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""

            infoBox = "Field info: " & SenderObject.Tag & Chr(10)
            ' Example: for a HomeEntryPoint square the second line reads "Veldtype: HomeEntryPoint
            ' for " followed by the value stored under this Tag in MatrixPos2HomePoints.
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & Chr(10)
            Else
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy & Chr(10)

            If Matrixpos(iMatrix).InUseBy <> "None" Then
                For Each pawn As PawnRecord In Pawns
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
                        infoBox = infoBox & "PawnInfo:" & Chr(10)
                        ' Each field is appended with &, so a field holding Nothing shows as an
                        ' empty value after its label instead of raising an error.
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
    ''' Same body as c19_MouseDown; keep the two in step.
    ''' </summary>
    Private Sub c24_MouseDown(sender As Object, e As MouseEventArgs) Handles c24.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            Dim iMatrix As Long
            iMatrix = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""

            infoBox = "Field info: " & SenderObject.Tag & Chr(10)
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & Chr(10)
            Else
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            ' InUseBy is printed before the "None" test, so an empty square shows the literal text
            ' "In use by: None".
            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy & Chr(10)

            If Matrixpos(iMatrix).InUseBy <> "None" Then
                For Each pawn As PawnRecord In Pawns
                    ' Matching uses the same InUseBy value that was just printed, so each pawn
                    ' block belongs to the tag shown on the In use by line.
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
    ''' Same body as c19_MouseDown; keep the two in step.
    ''' </summary>
    Private Sub c25_MouseDown(sender As Object, e As MouseEventArgs) Handles c25.MouseDown

        ' With DebugRun off, a right click on c25 does nothing at all: the square, the tables and
        ' the pawns are left untouched.
        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox = CType(sender, PictureBox)
            Dim iMatrix As Long
            iMatrix = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""

            infoBox = "Field info: " & SenderObject.Tag & Chr(10)
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.item(SenderObject.Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.item(SenderObject.Tag) & Chr(10)
            Else
                infoBox = infoBox & "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            infoBox = infoBox & "In use by: " & Matrixpos(iMatrix).InUseBy & Chr(10)

            If Matrixpos(iMatrix).InUseBy <> "None" Then
                For Each pawn As PawnRecord In Pawns
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
                        infoBox = infoBox & "PawnInfo:" & Chr(10)
                        infoBox = infoBox & "My Alias: " & pawn.MyAlias & Chr(10)
                        infoBox = infoBox & "My Color: " & pawn.MyColor & Chr(10)
                        infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & Chr(10)
                        infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & Chr(10)
                        infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & Chr(10)
                        ' No line feed follows this line, so it is also the last visible line of
                        ' the dialog when exactly one pawn matched.
                        infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer

                    End If
                Next
            End If
            ' The dialog is modal, so the form takes no further right clicks on any square until
            ' this box has been dismissed.
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")

        End If

    End Sub

End Class
End Namespace
