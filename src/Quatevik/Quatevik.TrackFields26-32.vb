Option Explicit On
Imports System.Speech
Imports System.Speech.Synthesis


Namespace Quatevik
Partial Public Class Quatevik
    Inherits System.Windows.Forms.Form

#Region "EventsCodes"

    ''' <summary>
    ''' Debug-only inspector for square c26. The same body is repeated word for word in the handlers
    ''' for c27 to c32, so any change to the message layout or the lookups must be made in all
    ''' seven.
    ''' </summary>
    Private Sub c26_MouseDown(sender As Object, e As MouseEventArgs) Handles c26.MouseDown
        ' Both conditions must hold. A left click, or any click while DebugRun is False, does
        ' nothing.
        If e.Button = MouseButtons.Right And DebugRun Then

            ' Van de Picturebox ophalen in de Tag staat de Coordinat
            Dim W As PictureBox = sender
            ' tag omzetten naar matrixpos om het veld te benaderen
            Dim MatrixConvertedPos As Long = MatrixPos4KwadrantMember(W.Tag)
            Dim Msg As String = ""

            ' W.Tag is the square's coordinate. It is printed as is and is also the key for the
            ' owner lookups below, so the sender must be a PictureBox whose Tag is set.
            Msg = "Field info: " & W.Tag & Chr(10)

            ' Kijken is het een veld met oriÙntatie erven field

            If Matrixpos(MatrixConvertedPos).VeldType = "HomeEntryPoint" Then
                ' The owner colour is looked up by the raw Tag, not by MatrixConvertedPos.
                ' MatrixPos2HomePoints therefore needs an entry for every tag whose square is a
                ' HomeEntryPoint.
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & " for " & MatrixPos2HomePoints.item(W.Tag) & Chr(10)

            ElseIf Matrixpos(MatrixConvertedPos).VeldType = "StartingPoint" Then
                ' Same rule for start squares: MatrixPos2StartingPoints is keyed by Tag and needs
                ' an entry for each StartingPoint square.
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & " for " & MatrixPos2StartingPoints.item(W.Tag) & Chr(10)

            Else
                ' Any other field type is printed without an owner, since only entry and start
                ' squares are tied to a colour here.
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & Chr(10)
            End If


            ' InUseBy is compared with PWN.MyTag below, so it holds a pawn tag, or the literal
            ' "None" when the square is empty.
            Msg = Msg & "In use by: " & Matrixpos(MatrixConvertedPos).InUseBy & Chr(10)

            ' For an empty square the message ends after the "In use by" line and the pawn search
            ' is skipped.
            If Matrixpos(MatrixConvertedPos).InUseBy <> "None" Then
                ' Linear scan over all pawns. The loop does not stop at the first match, so every
                ' pawn whose MyTag equals InUseBy adds its own block. If none matches, the message
                ' has no pawn section.
                For Each PWN In Pawns
                    If PWN.MyTag = Matrixpos(MatrixConvertedPos).InUseBy Then
                        Msg = Msg & "PawnInfo:" & Chr(10)
                        Msg = Msg & "My Alias: " & PWN.MyAlias & Chr(10)
                        Msg = Msg & "My Color: " & PWN.MyColor & Chr(10)
                        Msg = Msg & "My Home Location: " & PWN.MyBaseLocation & Chr(10)
                        Msg = Msg & "My Current Location: " & PWN.MyCurrentLocation & Chr(10)
                        Msg = Msg & "My PictureName: " & PWN.MyPicBoxName & Chr(10)
                        ' This is the last line of a pawn block, so no Chr(10) follows it.
                        Msg = Msg & "My Type of Player: " & PWN.MyTypeOfPlayer
                    End If
                Next
            End If
            ' The Chr(10) line feeds split the text into lines in the box. The box has only the
            ' default OK button and is modal, so this handler waits until it is closed.
            MsgBox(Msg, , "Field Information")
        End If
    End Sub


    ''' <summary>
    ''' Same inspector for square c27. Keep it in step with the c26 handler.
    ''' </summary>
    Private Sub c27_MouseDown(sender As Object, e As MouseEventArgs) Handles c27.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then

            ' Van de Picturebox ophalen in de Tag staat de Coordinat
            Dim W As PictureBox = sender
            ' tag omzetten naar matrixpos om het veld te benaderen
            Dim MatrixConvertedPos As Long = MatrixPos4KwadrantMember(W.Tag)
            Dim Msg As String = ""

            Msg = "Field info: " & W.Tag & Chr(10)

            ' Kijken is het een veld met oriÙntatie erven field

            If Matrixpos(MatrixConvertedPos).VeldType = "HomeEntryPoint" Then
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & " for " & MatrixPos2HomePoints.item(W.Tag) & Chr(10)

            ElseIf Matrixpos(MatrixConvertedPos).VeldType = "StartingPoint" Then
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & " for " & MatrixPos2StartingPoints.item(W.Tag) & Chr(10)

            Else
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & Chr(10)
            End If


            Msg = Msg & "In use by: " & Matrixpos(MatrixConvertedPos).InUseBy & Chr(10)

            If Matrixpos(MatrixConvertedPos).InUseBy <> "None" Then
                For Each PWN In Pawns
                    If PWN.MyTag = Matrixpos(MatrixConvertedPos).InUseBy Then
                        Msg = Msg & "PawnInfo:" & Chr(10)
                        Msg = Msg & "My Alias: " & PWN.MyAlias & Chr(10)
                        Msg = Msg & "My Color: " & PWN.MyColor & Chr(10)
                        Msg = Msg & "My Home Location: " & PWN.MyBaseLocation & Chr(10)
                        Msg = Msg & "My Current Location: " & PWN.MyCurrentLocation & Chr(10)
                        Msg = Msg & "My PictureName: " & PWN.MyPicBoxName & Chr(10)
                        Msg = Msg & "My Type of Player: " & PWN.MyTypeOfPlayer
                    End If
                Next
            End If
            MsgBox(Msg, , "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Same inspector for square c28. Keep it in step with the c26 handler.
    ''' </summary>
    Private Sub c28_MouseDown(sender As Object, e As MouseEventArgs) Handles c28.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then

            ' Van de Picturebox ophalen in de Tag staat de Coordinat
            Dim W As PictureBox = sender
            ' tag omzetten naar matrixpos om het veld te benaderen
            Dim MatrixConvertedPos As Long = MatrixPos4KwadrantMember(W.Tag)
            Dim Msg As String = ""

            Msg = "Field info: " & W.Tag & Chr(10)

            ' Kijken is het een veld met oriÙntatie erven field

            If Matrixpos(MatrixConvertedPos).VeldType = "HomeEntryPoint" Then
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & " for " & MatrixPos2HomePoints.item(W.Tag) & Chr(10)

            ElseIf Matrixpos(MatrixConvertedPos).VeldType = "StartingPoint" Then
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & " for " & MatrixPos2StartingPoints.item(W.Tag) & Chr(10)

            Else
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & Chr(10)
            End If


            Msg = Msg & "In use by: " & Matrixpos(MatrixConvertedPos).InUseBy & Chr(10)

            If Matrixpos(MatrixConvertedPos).InUseBy <> "None" Then
                For Each PWN In Pawns
                    If PWN.MyTag = Matrixpos(MatrixConvertedPos).InUseBy Then
                        Msg = Msg & "PawnInfo:" & Chr(10)
                        Msg = Msg & "My Alias: " & PWN.MyAlias & Chr(10)
                        Msg = Msg & "My Color: " & PWN.MyColor & Chr(10)
                        Msg = Msg & "My Home Location: " & PWN.MyBaseLocation & Chr(10)
                        Msg = Msg & "My Current Location: " & PWN.MyCurrentLocation & Chr(10)
                        Msg = Msg & "My PictureName: " & PWN.MyPicBoxName & Chr(10)
                        Msg = Msg & "My Type of Player: " & PWN.MyTypeOfPlayer
                    End If
                Next
            End If
            MsgBox(Msg, , "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Same inspector for square c29. Keep it in step with the c26 handler.
    ''' </summary>
    Private Sub c29_MouseDown(sender As Object, e As MouseEventArgs) Handles c29.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then

            ' Van de Picturebox ophalen in de Tag staat de Coordinat
            Dim W As PictureBox = sender
            ' tag omzetten naar matrixpos om het veld te benaderen
            Dim MatrixConvertedPos As Long = MatrixPos4KwadrantMember(W.Tag)
            Dim Msg As String = ""

            Msg = "Field info: " & W.Tag & Chr(10)

            ' Kijken is het een veld met oriÙntatie erven field

            If Matrixpos(MatrixConvertedPos).VeldType = "HomeEntryPoint" Then
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & " for " & MatrixPos2HomePoints.item(W.Tag) & Chr(10)

            ElseIf Matrixpos(MatrixConvertedPos).VeldType = "StartingPoint" Then
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & " for " & MatrixPos2StartingPoints.item(W.Tag) & Chr(10)

            Else
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & Chr(10)
            End If


            Msg = Msg & "In use by: " & Matrixpos(MatrixConvertedPos).InUseBy & Chr(10)

            If Matrixpos(MatrixConvertedPos).InUseBy <> "None" Then
                For Each PWN In Pawns
                    If PWN.MyTag = Matrixpos(MatrixConvertedPos).InUseBy Then
                        Msg = Msg & "PawnInfo:" & Chr(10)
                        Msg = Msg & "My Alias: " & PWN.MyAlias & Chr(10)
                        Msg = Msg & "My Color: " & PWN.MyColor & Chr(10)
                        Msg = Msg & "My Home Location: " & PWN.MyBaseLocation & Chr(10)
                        Msg = Msg & "My Current Location: " & PWN.MyCurrentLocation & Chr(10)
                        Msg = Msg & "My PictureName: " & PWN.MyPicBoxName & Chr(10)
                        Msg = Msg & "My Type of Player: " & PWN.MyTypeOfPlayer
                    End If
                Next
            End If
            MsgBox(Msg, , "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Same inspector for square c30. Keep it in step with the c26 handler.
    ''' </summary>
    Private Sub c30_MouseDown(sender As Object, e As MouseEventArgs) Handles c30.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then

            ' Van de Picturebox ophalen in de Tag staat de Coordinat
            Dim W As PictureBox = sender
            ' tag omzetten naar matrixpos om het veld te benaderen
            Dim MatrixConvertedPos As Long = MatrixPos4KwadrantMember(W.Tag)
            Dim Msg As String = ""

            Msg = "Field info: " & W.Tag & Chr(10)

            ' Kijken is het een veld met oriÙntatie erven field

            If Matrixpos(MatrixConvertedPos).VeldType = "HomeEntryPoint" Then
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & " for " & MatrixPos2HomePoints.item(W.Tag) & Chr(10)

            ElseIf Matrixpos(MatrixConvertedPos).VeldType = "StartingPoint" Then
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & " for " & MatrixPos2StartingPoints.item(W.Tag) & Chr(10)

            Else
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & Chr(10)
            End If


            Msg = Msg & "In use by: " & Matrixpos(MatrixConvertedPos).InUseBy & Chr(10)

            If Matrixpos(MatrixConvertedPos).InUseBy <> "None" Then
                For Each PWN In Pawns
                    If PWN.MyTag = Matrixpos(MatrixConvertedPos).InUseBy Then
                        Msg = Msg & "PawnInfo:" & Chr(10)
                        Msg = Msg & "My Alias: " & PWN.MyAlias & Chr(10)
                        Msg = Msg & "My Color: " & PWN.MyColor & Chr(10)
                        Msg = Msg & "My Home Location: " & PWN.MyBaseLocation & Chr(10)
                        Msg = Msg & "My Current Location: " & PWN.MyCurrentLocation & Chr(10)
                        Msg = Msg & "My PictureName: " & PWN.MyPicBoxName & Chr(10)
                        Msg = Msg & "My Type of Player: " & PWN.MyTypeOfPlayer
                    End If
                Next
            End If
            MsgBox(Msg, , "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Same inspector for square c31. Keep it in step with the c26 handler.
    ''' </summary>
    Private Sub c31_MouseDown(sender As Object, e As MouseEventArgs) Handles c31.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then

            ' Van de Picturebox ophalen in de Tag staat de Coordinat
            Dim W As PictureBox = sender
            ' tag omzetten naar matrixpos om het veld te benaderen
            Dim MatrixConvertedPos As Long = MatrixPos4KwadrantMember(W.Tag)
            Dim Msg As String = ""

            Msg = "Field info: " & W.Tag & Chr(10)

            ' Kijken is het een veld met oriÙntatie erven field

            If Matrixpos(MatrixConvertedPos).VeldType = "HomeEntryPoint" Then
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & " for " & MatrixPos2HomePoints.item(W.Tag) & Chr(10)

            ElseIf Matrixpos(MatrixConvertedPos).VeldType = "StartingPoint" Then
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & " for " & MatrixPos2StartingPoints.item(W.Tag) & Chr(10)

            Else
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & Chr(10)
            End If


            Msg = Msg & "In use by: " & Matrixpos(MatrixConvertedPos).InUseBy & Chr(10)

            If Matrixpos(MatrixConvertedPos).InUseBy <> "None" Then
                For Each PWN In Pawns
                    If PWN.MyTag = Matrixpos(MatrixConvertedPos).InUseBy Then
                        Msg = Msg & "PawnInfo:" & Chr(10)
                        Msg = Msg & "My Alias: " & PWN.MyAlias & Chr(10)
                        Msg = Msg & "My Color: " & PWN.MyColor & Chr(10)
                        Msg = Msg & "My Home Location: " & PWN.MyBaseLocation & Chr(10)
                        Msg = Msg & "My Current Location: " & PWN.MyCurrentLocation & Chr(10)
                        Msg = Msg & "My PictureName: " & PWN.MyPicBoxName & Chr(10)
                        Msg = Msg & "My Type of Player: " & PWN.MyTypeOfPlayer
                    End If
                Next
            End If
            MsgBox(Msg, , "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Same inspector for square c32. Keep it in step with the c26 handler.
    ''' </summary>
    Private Sub c32_MouseDown(sender As Object, e As MouseEventArgs) Handles c32.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then

            ' Van de Picturebox ophalen in de Tag staat de Coordinat
            Dim W As PictureBox = sender
            ' tag omzetten naar matrixpos om het veld te benaderen
            Dim MatrixConvertedPos As Long = MatrixPos4KwadrantMember(W.Tag)
            Dim Msg As String = ""

            Msg = "Field info: " & W.Tag & Chr(10)

            ' Kijken is het een veld met oriÙntatie erven field

            If Matrixpos(MatrixConvertedPos).VeldType = "HomeEntryPoint" Then
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & " for " & MatrixPos2HomePoints.item(W.Tag) & Chr(10)

            ElseIf Matrixpos(MatrixConvertedPos).VeldType = "StartingPoint" Then
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & " for " & MatrixPos2StartingPoints.item(W.Tag) & Chr(10)

            Else
                Msg = Msg & "Veldtype: " & Matrixpos(MatrixConvertedPos).VeldType & Chr(10)
            End If


            Msg = Msg & "In use by: " & Matrixpos(MatrixConvertedPos).InUseBy & Chr(10)

            If Matrixpos(MatrixConvertedPos).InUseBy <> "None" Then
                For Each PWN In Pawns
                    If PWN.MyTag = Matrixpos(MatrixConvertedPos).InUseBy Then
                        Msg = Msg & "PawnInfo:" & Chr(10)
                        Msg = Msg & "My Alias: " & PWN.MyAlias & Chr(10)
                        Msg = Msg & "My Color: " & PWN.MyColor & Chr(10)
                        Msg = Msg & "My Home Location: " & PWN.MyBaseLocation & Chr(10)
                        Msg = Msg & "My Current Location: " & PWN.MyCurrentLocation & Chr(10)
                        Msg = Msg & "My PictureName: " & PWN.MyPicBoxName & Chr(10)
                        Msg = Msg & "My Type of Player: " & PWN.MyTypeOfPlayer
                    End If
                Next
            End If
            MsgBox(Msg, , "Field Information")
        End If
    End Sub

#End Region

End Class
End Namespace
