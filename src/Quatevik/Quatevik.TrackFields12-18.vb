' Gives board fields c12 through c18 a debug-only right-click inspector. When DebugRun is true and
' the right button is pressed, a handler resolves the clicked PictureBox's Tag to an index into
' Matrixpos. It builds line-feed separated text from that field's type, its occupant and, if the
' field is occupied, the details of the matching pawn in Pawns, then shows the text in a message
' box. All seven handlers have identical bodies and only read shared board state (Matrixpos,
' MatrixPos2HomePoints, MatrixPos2StartingPoints and Pawns), so they need no call order and change
' nothing.
Imports Microsoft.VisualBasic.FileIO.FileSystem 'Read and Write Files
Imports System.IO.IsolatedStorage
Imports System.Xml.Serialization
Namespace Quatevik
Partial Public Class Quatevik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inspector for field c12, raised on any mouse button, though only a right click in a debug
    ''' run produces output.
    ''' </summary>
    Private Sub c12_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c12.MouseDown
        ' The non-short-circuit And evaluates both operands; a left or middle click, or any click
        ' outside a debug run, falls through and does nothing.
        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun = True Then
            ' The sender is converted implicitly to PictureBox because its Tag holds the field key
            ' that every lookup below is keyed on.
            Dim SenderObject As PictureBox = sender
            ' MatrixPos4KwadrantMember translates the field key, for example the Tag of c12, into
            ' the position of that field's record in the Matrixpos array.
            Dim iMatrix As Int64 = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""
            ' Chr(10) is a bare line feed, used as the line separator throughout the message text.
            infoBox = "Field info: " & SenderObject.Tag & Chr(10)
            ' Only the two special field types carry an owner name, each looked up by the same Tag
            ' in its own map; every other VeldType is printed as is.
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.Item(SenderObject.Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.Item(SenderObject.Tag) & Chr(10)
            Else
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            ' InUseBy holds the tag of the occupying pawn, or the literal "None" for an empty
            ' field.
            infoBox &= "In use by: " & Matrixpos(iMatrix).InUseBy
            ' The "None" sentinel skips the pawn search, so an empty field shows only its key,
            ' type and occupant line.
            If Matrixpos(iMatrix).InUseBy <> "None" Then
                ' The loop scans all of Pawns without stopping at the first hit, so if more than
                ' one pawn carries the occupant tag, each one's block is appended in list order.
                For Each pawn In Pawns
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
                        infoBox &= "PawnInfo:" & Chr(10)
                        infoBox &= "My Alias: " & pawn.MyAlias & Chr(10)
                        infoBox &= "My Color: " & pawn.MyColor & Chr(10)
                        infoBox &= "My Home Location: " & pawn.MyBaseLocation & Chr(10)
                        infoBox &= "My Current Location: " & pawn.MyCurrentLocation & Chr(10)
                        infoBox &= "My PictureName: " & pawn.MyPicBoxName & Chr(10)
                        infoBox &= "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If
            ' MsgBox is modal, so the form waits until the dialog is closed.
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Inspector for field c13, with the same flow as c12: a debug-run right click maps the Tag to
    ''' a Matrixpos index and reports it.
    ''' </summary>
    Private Sub c13_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c13.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun = True Then
            Dim SenderObject As PictureBox = sender
            ' The Int64 index is used directly on Matrixpos, so the Tag must be a key that
            ' MatrixPos4KwadrantMember can map to a valid position.
            Dim iMatrix As Int64 = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""
            infoBox = "Field info: " & SenderObject.Tag & Chr(10)
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                ' For a home entry field, the owner text comes from MatrixPos2HomePoints keyed by
                ' the field Tag, not by the Matrixpos index.
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.Item(SenderObject.Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.Item(SenderObject.Tag) & Chr(10)
            Else
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            infoBox &= "In use by: " & Matrixpos(iMatrix).InUseBy
            If Matrixpos(iMatrix).InUseBy <> "None" Then
                For Each pawn In Pawns
                    ' Pawns are matched by comparing MyTag with the occupant tag stored on the
                    ' field.
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
                        infoBox &= "PawnInfo:" & Chr(10)
                        infoBox &= "My Alias: " & pawn.MyAlias & Chr(10)
                        infoBox &= "My Color: " & pawn.MyColor & Chr(10)
                        infoBox &= "My Home Location: " & pawn.MyBaseLocation & Chr(10)
                        infoBox &= "My Current Location: " & pawn.MyCurrentLocation & Chr(10)
                        infoBox &= "My PictureName: " & pawn.MyPicBoxName & Chr(10)
                        infoBox &= "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Inspector for field c14; only the handled control differs from the other six handlers.
    ''' </summary>
    Private Sub c14_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c14.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun = True Then
            Dim SenderObject As PictureBox = sender
            Dim iMatrix As Int64 = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""
            infoBox = "Field info: " & SenderObject.Tag & Chr(10)
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.Item(SenderObject.Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                ' For a starting field, the owner text comes from MatrixPos2StartingPoints, again
                ' keyed by the field Tag.
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.Item(SenderObject.Tag) & Chr(10)
            Else
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            infoBox &= "In use by: " & Matrixpos(iMatrix).InUseBy
            ' If the field is occupied but no pawn in Pawns has the matching MyTag, the message
            ' simply ends after the occupant line.
            If Matrixpos(iMatrix).InUseBy <> "None" Then
                For Each pawn In Pawns
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
                        infoBox &= "PawnInfo:" & Chr(10)
                        infoBox &= "My Alias: " & pawn.MyAlias & Chr(10)
                        infoBox &= "My Color: " & pawn.MyColor & Chr(10)
                        infoBox &= "My Home Location: " & pawn.MyBaseLocation & Chr(10)
                        infoBox &= "My Current Location: " & pawn.MyCurrentLocation & Chr(10)
                        infoBox &= "My PictureName: " & pawn.MyPicBoxName & Chr(10)
                        infoBox &= "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Inspector for field c15; a debug-run right click reports the field's type, its occupant and
    ''' the occupant pawn's details.
    ''' </summary>
    Private Sub c15_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c15.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun = True Then
            Dim SenderObject As PictureBox = sender
            Dim iMatrix As Int64 = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""
            ' The first line always names the field key, so the dialog identifies which board
            ' square was clicked.
            infoBox = "Field info: " & SenderObject.Tag & Chr(10)
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.Item(SenderObject.Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.Item(SenderObject.Tag) & Chr(10)
            Else
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            infoBox &= "In use by: " & Matrixpos(iMatrix).InUseBy
            If Matrixpos(iMatrix).InUseBy <> "None" Then
                For Each pawn In Pawns
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
                        infoBox &= "PawnInfo:" & Chr(10)
                        infoBox &= "My Alias: " & pawn.MyAlias & Chr(10)
                        ' Colour, base location and current location are concatenated as they are,
                        ' so their text form is whatever conversion those pawn members give.
                        infoBox &= "My Color: " & pawn.MyColor & Chr(10)
                        infoBox &= "My Home Location: " & pawn.MyBaseLocation & Chr(10)
                        infoBox &= "My Current Location: " & pawn.MyCurrentLocation & Chr(10)
                        infoBox &= "My PictureName: " & pawn.MyPicBoxName & Chr(10)
                        infoBox &= "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Inspector for field c16, following the same read-only flow as the other handlers.
    ''' </summary>
    Private Sub c16_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c16.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun = True Then
            Dim SenderObject As PictureBox = sender
            Dim iMatrix As Int64 = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""
            infoBox = "Field info: " & SenderObject.Tag & Chr(10)
            ' VeldType comparisons are exact string matches, so a type spelled differently falls
            ' to the plain branch and shows no owner.
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.Item(SenderObject.Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.Item(SenderObject.Tag) & Chr(10)
            Else
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            infoBox &= "In use by: " & Matrixpos(iMatrix).InUseBy
            If Matrixpos(iMatrix).InUseBy <> "None" Then
                For Each pawn In Pawns
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
                        infoBox &= "PawnInfo:" & Chr(10)
                        infoBox &= "My Alias: " & pawn.MyAlias & Chr(10)
                        infoBox &= "My Color: " & pawn.MyColor & Chr(10)
                        infoBox &= "My Home Location: " & pawn.MyBaseLocation & Chr(10)
                        infoBox &= "My Current Location: " & pawn.MyCurrentLocation & Chr(10)
                        infoBox &= "My PictureName: " & pawn.MyPicBoxName & Chr(10)
                        ' The last pawn line has no trailing line feed, which ends the message
                        ' text.
                        infoBox &= "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Inspector for field c17; nothing here writes to the board or pawn state, so opening the
    ''' dialog cannot alter a game in progress.
    ''' </summary>
    Private Sub c17_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c17.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun = True Then
            Dim SenderObject As PictureBox = sender
            Dim iMatrix As Int64 = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""
            infoBox = "Field info: " & SenderObject.Tag & Chr(10)
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.Item(SenderObject.Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.Item(SenderObject.Tag) & Chr(10)
            Else
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            infoBox &= "In use by: " & Matrixpos(iMatrix).InUseBy
            ' The pawn section is printed only when the field's occupant is something other than
            ' "None".
            If Matrixpos(iMatrix).InUseBy <> "None" Then
                For Each pawn In Pawns
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
                        infoBox &= "PawnInfo:" & Chr(10)
                        infoBox &= "My Alias: " & pawn.MyAlias & Chr(10)
                        infoBox &= "My Color: " & pawn.MyColor & Chr(10)
                        infoBox &= "My Home Location: " & pawn.MyBaseLocation & Chr(10)
                        infoBox &= "My Current Location: " & pawn.MyCurrentLocation & Chr(10)
                        infoBox &= "My PictureName: " & pawn.MyPicBoxName & Chr(10)
                        infoBox &= "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If
            ' The dialog title is fixed, and only OK is offered, so the result of MsgBox is
            ' discarded.
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Inspector for field c18, the last of this group; it behaves exactly like the c12 handler.
    ''' </summary>
    Private Sub c18_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c18.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun = True Then
            Dim SenderObject As PictureBox = sender
            Dim iMatrix As Int64 = MatrixPos4KwadrantMember(SenderObject.Tag)
            Dim infoBox As String = ""
            infoBox = "Field info: " & SenderObject.Tag & Chr(10)
            ' A field whose VeldType is HomeEntryPoint shows which home it belongs to, taken from
            ' MatrixPos2HomePoints by Tag.
            If Matrixpos(iMatrix).VeldType = "HomeEntryPoint" Then
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2HomePoints.Item(SenderObject.Tag) & Chr(10)
            ElseIf Matrixpos(iMatrix).VeldType = "StartingPoint" Then
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & " for " & MatrixPos2StartingPoints.Item(SenderObject.Tag) & Chr(10)
            Else
                infoBox &= "Veldtype: " & Matrixpos(iMatrix).VeldType & Chr(10)
            End If
            infoBox &= "In use by: " & Matrixpos(iMatrix).InUseBy
            ' For an empty field the loop is skipped entirely, so Pawns is not scanned.
            If Matrixpos(iMatrix).InUseBy <> "None" Then
                For Each pawn In Pawns
                    If pawn.MyTag = Matrixpos(iMatrix).InUseBy Then
                        infoBox &= "PawnInfo:" & Chr(10)
                        infoBox &= "My Alias: " & pawn.MyAlias & Chr(10)
                        infoBox &= "My Color: " & pawn.MyColor & Chr(10)
                        infoBox &= "My Home Location: " & pawn.MyBaseLocation & Chr(10)
                        infoBox &= "My Current Location: " & pawn.MyCurrentLocation & Chr(10)
                        infoBox &= "My PictureName: " & pawn.MyPicBoxName & Chr(10)
                        infoBox &= "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If
            ' The assembled text is shown only after all field and pawn lines have been appended.
            MsgBox(infoBox, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

End Class
End Namespace
