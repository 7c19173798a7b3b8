Imports System.Media
Imports System.Runtime.InteropServices
Imports System.Speech.Synthesis

Namespace Quatevik
Partial Public Class Quatevik
    Inherits System.Windows.Forms.Form

#Region "Form Events - Body"


    ''' <summary>
    ''' Debug handler for square c33. The handlers for c34 to c39 repeat this body line for line, so
    ''' any change to the message must be made in all seven.
    ''' </summary>
    Private Sub c33_MouseDown(sender As Object, e As MouseEventArgs) Handles c33.MouseDown
        ' Only a right click while DebugRun is set shows anything. Any other click leaves this
        ' handler without effect.
        If e.Button = MouseButtons.Right And DebugRun Then
            ' Sender is converted to PictureBox without a check, so this handler must only be
            ' wired to PictureBox controls.
            Dim pD As PictureBox = sender
            ' The control's Tag is the square's key. The returned index selects its entry in
            ' Matrixpos, and every later line reads that one entry.
            Dim Mc As Long = MatrixPos4KwadrantMember(pD.Tag)
            Dim Mg As String = ""
            Mg &= "Field info: " & pD.Tag & vbLf
            ' Entry and starting squares get a " for ..." suffix looked up by the same Tag, so the
            ' Tag must also be a key in the matching map. Every other square type prints only its
            ' type.
            If Matrixpos(Mc).VeldType = "HomeEntryPoint" Then
                Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & " for " & MatrixPos2HomePoints.item(pD.Tag) & vbLf
            Else
                If Matrixpos(Mc).VeldType = "StartingPoint" Then
                    Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & " for " & MatrixPos2StartingPoints.item(pD.Tag) & vbLf
                Else
                    Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & vbLf
                End If
            End If
            Mg &= "In use by: " & Matrixpos(Mc).InUseBy
            ' "None" marks an empty square. Any other value is compared against each pawn's MyTag.
            If Not Matrixpos(Mc).InUseBy = "None" Then
                ' The loop does not stop at the first match, so every pawn whose MyTag equals the
                ' value adds its own block of details.
                For Each itm In Pawns
                    If itm.MyTag = Matrixpos(Mc).InUseBy Then
                        Mg &= "PawnInfo:" & vbLf
                        Mg &= "My Alias: " & itm.MyAlias & vbLf
                        Mg &= "My Color: " & itm.MyColor & vbLf
                        Mg &= "My Home Location: " & itm.MyBaseLocation & vbLf
                        Mg &= "My Current Location: " & itm.MyCurrentLocation & vbLf
                        Mg &= "My PictureName: " & itm.MyPicBoxName & vbLf
                        Mg &= "My Type of Player: " & itm.MyTypeOfPlayer
                    End If
                Next
            End If
            ' MsgBox is modal, so the game window waits until the box is closed.
            MsgBox(Mg, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Same body as c33_MouseDown, for square c34. Both depend on the same Tag keys and on the same
    ''' "None" marker.
    ''' </summary>
    Private Sub c34_MouseDown(sender As Object, e As MouseEventArgs) Handles c34.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim pD As PictureBox = sender
            Dim Mc As Long = MatrixPos4KwadrantMember(pD.Tag)
            Dim Mg As String = ""
            Mg &= "Field info: " & pD.Tag & vbLf
            If Matrixpos(Mc).VeldType = "HomeEntryPoint" Then
                Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & " for " & MatrixPos2HomePoints.item(pD.Tag) & vbLf
            Else
                If Matrixpos(Mc).VeldType = "StartingPoint" Then
                    Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & " for " & MatrixPos2StartingPoints.item(pD.Tag) & vbLf
                Else
                    Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & vbLf
                End If
            End If
            ' "None" is the same empty-square marker tested below, so the text shows it as is.
            Mg &= "In use by: " & Matrixpos(Mc).InUseBy
            If Not Matrixpos(Mc).InUseBy = "None" Then
                For Each itm In Pawns
                    If itm.MyTag = Matrixpos(Mc).InUseBy Then
                        Mg &= "PawnInfo:" & vbLf
                        Mg &= "My Alias: " & itm.MyAlias & vbLf
                        Mg &= "My Color: " & itm.MyColor & vbLf
                        Mg &= "My Home Location: " & itm.MyBaseLocation & vbLf
                        Mg &= "My Current Location: " & itm.MyCurrentLocation & vbLf
                        Mg &= "My PictureName: " & itm.MyPicBoxName & vbLf
                        Mg &= "My Type of Player: " & itm.MyTypeOfPlayer
                    End If
                Next
            End If
            MsgBox(Mg, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Same body as c33_MouseDown, for square c35. Keep the message layout in step with the other
    ''' six handlers.
    ''' </summary>
    Private Sub c35_MouseDown(sender As Object, e As MouseEventArgs) Handles c35.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim pD As PictureBox = sender
            Dim Mc As Long = MatrixPos4KwadrantMember(pD.Tag)
            Dim Mg As String = ""
            Mg &= "Field info: " & pD.Tag & vbLf
            If Matrixpos(Mc).VeldType = "HomeEntryPoint" Then
                Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & " for " & MatrixPos2HomePoints.item(pD.Tag) & vbLf
            Else
                If Matrixpos(Mc).VeldType = "StartingPoint" Then
                    Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & " for " & MatrixPos2StartingPoints.item(pD.Tag) & vbLf
                Else
                    Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & vbLf
                End If
            End If
            Mg &= "In use by: " & Matrixpos(Mc).InUseBy
            ' A non-matching value adds no pawn block, and the message then ends after "In use
            ' by".
            If Not Matrixpos(Mc).InUseBy = "None" Then
                For Each itm In Pawns
                    If itm.MyTag = Matrixpos(Mc).InUseBy Then
                        Mg &= "PawnInfo:" & vbLf
                        Mg &= "My Alias: " & itm.MyAlias & vbLf
                        Mg &= "My Color: " & itm.MyColor & vbLf
                        Mg &= "My Home Location: " & itm.MyBaseLocation & vbLf
                        Mg &= "My Current Location: " & itm.MyCurrentLocation & vbLf
                        Mg &= "My PictureName: " & itm.MyPicBoxName & vbLf
                        Mg &= "My Type of Player: " & itm.MyTypeOfPlayer
                    End If
                Next
            End If
            MsgBox(Mg, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Same body as c33_MouseDown, for square c36. Keep the message layout in step with the other
    ''' six handlers.
    ''' </summary>
    Private Sub c36_MouseDown(sender As Object, e As MouseEventArgs) Handles c36.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim pD As PictureBox = sender
            Dim Mc As Long = MatrixPos4KwadrantMember(pD.Tag)
            Dim Mg As String = ""
            Mg &= "Field info: " & pD.Tag & vbLf
            If Matrixpos(Mc).VeldType = "HomeEntryPoint" Then
                Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & " for " & MatrixPos2HomePoints.item(pD.Tag) & vbLf
            Else
                If Matrixpos(Mc).VeldType = "StartingPoint" Then
                    Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & " for " & MatrixPos2StartingPoints.item(pD.Tag) & vbLf
                Else
                    Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & vbLf
                End If
            End If
            Mg &= "In use by: " & Matrixpos(Mc).InUseBy
            If Not Matrixpos(Mc).InUseBy = "None" Then
                For Each itm In Pawns
                    If itm.MyTag = Matrixpos(Mc).InUseBy Then
                        Mg &= "PawnInfo:" & vbLf
                        Mg &= "My Alias: " & itm.MyAlias & vbLf
                        Mg &= "My Color: " & itm.MyColor & vbLf
                        Mg &= "My Home Location: " & itm.MyBaseLocation & vbLf
                        Mg &= "My Current Location: " & itm.MyCurrentLocation & vbLf
                        Mg &= "My PictureName: " & itm.MyPicBoxName & vbLf
                        Mg &= "My Type of Player: " & itm.MyTypeOfPlayer
                    End If
                Next
            End If
            MsgBox(Mg, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Same body as c33_MouseDown, for square c37. Keep the message layout in step with the other
    ''' six handlers.
    ''' </summary>
    Private Sub c37_MouseDown(sender As Object, e As MouseEventArgs) Handles c37.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim pD As PictureBox = sender
            Dim Mc As Long = MatrixPos4KwadrantMember(pD.Tag)
            Dim Mg As String = ""
            Mg &= "Field info: " & pD.Tag & vbLf
            If Matrixpos(Mc).VeldType = "HomeEntryPoint" Then
                Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & " for " & MatrixPos2HomePoints.item(pD.Tag) & vbLf
            Else
                If Matrixpos(Mc).VeldType = "StartingPoint" Then
                    Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & " for " & MatrixPos2StartingPoints.item(pD.Tag) & vbLf
                Else
                    Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & vbLf
                End If
            End If
            Mg &= "In use by: " & Matrixpos(Mc).InUseBy
            If Not Matrixpos(Mc).InUseBy = "None" Then
                For Each itm In Pawns
                    If itm.MyTag = Matrixpos(Mc).InUseBy Then
                        Mg &= "PawnInfo:" & vbLf
                        Mg &= "My Alias: " & itm.MyAlias & vbLf
                        Mg &= "My Color: " & itm.MyColor & vbLf
                        Mg &= "My Home Location: " & itm.MyBaseLocation & vbLf
                        Mg &= "My Current Location: " & itm.MyCurrentLocation & vbLf
                        Mg &= "My PictureName: " & itm.MyPicBoxName & vbLf
                        Mg &= "My Type of Player: " & itm.MyTypeOfPlayer
                    End If
                Next
            End If
            MsgBox(Mg, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Same body as c33_MouseDown, for square c38. Keep the message layout in step with the other
    ''' six handlers.
    ''' </summary>
    Private Sub c38_MouseDown(sender As Object, e As MouseEventArgs) Handles c38.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim pD As PictureBox = sender
            Dim Mc As Long = MatrixPos4KwadrantMember(pD.Tag)
            Dim Mg As String = ""
            Mg &= "Field info: " & pD.Tag & vbLf
            If Matrixpos(Mc).VeldType = "HomeEntryPoint" Then
                Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & " for " & MatrixPos2HomePoints.item(pD.Tag) & vbLf
            Else
                If Matrixpos(Mc).VeldType = "StartingPoint" Then
                    Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & " for " & MatrixPos2StartingPoints.item(pD.Tag) & vbLf
                Else
                    Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & vbLf
                End If
            End If
            Mg &= "In use by: " & Matrixpos(Mc).InUseBy
            If Not Matrixpos(Mc).InUseBy = "None" Then
                For Each itm In Pawns
                    If itm.MyTag = Matrixpos(Mc).InUseBy Then
                        Mg &= "PawnInfo:" & vbLf
                        Mg &= "My Alias: " & itm.MyAlias & vbLf
                        Mg &= "My Color: " & itm.MyColor & vbLf
                        Mg &= "My Home Location: " & itm.MyBaseLocation & vbLf
                        Mg &= "My Current Location: " & itm.MyCurrentLocation & vbLf
                        Mg &= "My PictureName: " & itm.MyPicBoxName & vbLf
                        Mg &= "My Type of Player: " & itm.MyTypeOfPlayer
                    End If
                Next
            End If
            MsgBox(Mg, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Same body as c33_MouseDown, for square c39. Keep the message layout in step with the other
    ''' six handlers.
    ''' </summary>
    Private Sub c39_MouseDown(sender As Object, e As MouseEventArgs) Handles c39.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim pD As PictureBox = sender
            Dim Mc As Long = MatrixPos4KwadrantMember(pD.Tag)
            Dim Mg As String = ""
            Mg &= "Field info: " & pD.Tag & vbLf
            ' Lookups here and on the branch below use the control's Tag, not the index, as key.
            If Matrixpos(Mc).VeldType = "HomeEntryPoint" Then
                Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & " for " & MatrixPos2HomePoints.item(pD.Tag) & vbLf
            Else
                If Matrixpos(Mc).VeldType = "StartingPoint" Then
                    Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & " for " & MatrixPos2StartingPoints.item(pD.Tag) & vbLf
                Else
                    Mg &= "Veldtype: " & Matrixpos(Mc).VeldType & vbLf
                End If
            End If
            Mg &= "In use by: " & Matrixpos(Mc).InUseBy
            If Not Matrixpos(Mc).InUseBy = "None" Then
                For Each itm In Pawns
                    If itm.MyTag = Matrixpos(Mc).InUseBy Then
                        Mg &= "PawnInfo:" & vbLf
                        Mg &= "My Alias: " & itm.MyAlias & vbLf
                        Mg &= "My Color: " & itm.MyColor & vbLf
                        Mg &= "My Home Location: " & itm.MyBaseLocation & vbLf
                        Mg &= "My Current Location: " & itm.MyCurrentLocation & vbLf
                        Mg &= "My PictureName: " & itm.MyPicBoxName & vbLf
                        Mg &= "My Type of Player: " & itm.MyTypeOfPlayer
                    End If
                Next
            End If
            MsgBox(Mg, MsgBoxStyle.OkOnly, "Field Information")
        End If
    End Sub

#End Region


End Class
End Namespace
