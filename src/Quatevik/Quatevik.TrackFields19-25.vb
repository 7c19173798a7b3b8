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
            Dim mypic As PictureBox = CType(sender, PictureBox)
            Dim record As Long
            ' The PictureBox Tag is the only key used for every lookup in this handler. The Tags
            ' set on the squares and the keys of the board tables must therefore agree.
            record = MatrixPos4KwadrantMember(mypic.Tag)
            Dim m As String = ""

            m = "Field info: " & mypic.Tag & Chr(10)
            ' VeldType is matched as an exact string. Only home-entry and starting squares get an
            ' owner lookup, so MatrixPos2HomePoints and MatrixPos2StartingPoints only need entries
            ' for Tags of those square types.
            If Matrixpos(record).VeldType = "HomeEntryPoint" Then
                m = m & "Veldtype: " & Matrixpos(record).VeldType & " for " & MatrixPos2HomePoints.item(mypic.Tag) & Chr(10)
            ElseIf Matrixpos(record).VeldType = "StartingPoint" Then
                m = m & "Veldtype: " & Matrixpos(record).VeldType & " for " & MatrixPos2StartingPoints.item(mypic.Tag) & Chr(10)
            Else
                m = m & "Veldtype: " & Matrixpos(record).VeldType & Chr(10)
            End If
            m = m & "In use by: " & Matrixpos(record).InUseBy & Chr(10)

            ' "None" marks an empty square. Any other value is compared against each pawn's MyTag.
            If Matrixpos(record).InUseBy <> "None" Then
                ' The loop does not stop at the first match, so every pawn whose MyTag equals
                ' InUseBy gets its own block. If no pawn matches, the message ends after the "In
                ' use by" line.
                For Each chk As PawnRecord In Pawns
                    If chk.MyTag = Matrixpos(record).InUseBy Then
                        m = m & "PawnInfo:" & Chr(10)
                        m = m & "My Alias: " & chk.MyAlias & Chr(10)
                        m = m & "My Color: " & chk.MyColor & Chr(10)
                        m = m & "My Home Location: " & chk.MyBaseLocation & Chr(10)
                        m = m & "My Current Location: " & chk.MyCurrentLocation & Chr(10)
                        m = m & "My PictureName: " & chk.MyPicBoxName & Chr(10)
                        ' This line has no trailing line feed, so a block for a second matching
                        ' pawn would start on the same line.
                        m = m & "My Type of Player: " & chk.MyTypeOfPlayer

                    End If
                Next
            End If
            ' MsgBox blocks until OK is pressed, and each Chr(10) shows as a line break in the
            ' dialog.
            MsgBox(m, MsgBoxStyle.OkOnly, "Field Information")

        End If

    End Sub
    ''' <summary>
    ''' Same body as c19_MouseDown. A change to the lookups or the message text has to be repeated
    ''' in every handler from c19 through c25.
    ''' </summary>
    Private Sub c20_MouseDown(sender As Object, e As MouseEventArgs) Handles c20.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim mypic As PictureBox = CType(sender, PictureBox)
            Dim record As Long
            record = MatrixPos4KwadrantMember(mypic.Tag)
            Dim m As String = ""

            m = "Field info: " & mypic.Tag & Chr(10)
            If Matrixpos(record).VeldType = "HomeEntryPoint" Then
                m = m & "Veldtype: " & Matrixpos(record).VeldType & " for " & MatrixPos2HomePoints.item(mypic.Tag) & Chr(10)
            ElseIf Matrixpos(record).VeldType = "StartingPoint" Then
                m = m & "Veldtype: " & Matrixpos(record).VeldType & " for " & MatrixPos2StartingPoints.item(mypic.Tag) & Chr(10)
            Else
                m = m & "Veldtype: " & Matrixpos(record).VeldType & Chr(10)
            End If
            m = m & "In use by: " & Matrixpos(record).InUseBy & Chr(10)

            If Matrixpos(record).InUseBy <> "None" Then
                For Each chk As PawnRecord In Pawns
                    If chk.MyTag = Matrixpos(record).InUseBy Then
                        m = m & "PawnInfo:" & Chr(10)
                        m = m & "My Alias: " & chk.MyAlias & Chr(10)
                        m = m & "My Color: " & chk.MyColor & Chr(10)
                        m = m & "My Home Location: " & chk.MyBaseLocation & Chr(10)
                        m = m & "My Current Location: " & chk.MyCurrentLocation & Chr(10)
                        m = m & "My PictureName: " & chk.MyPicBoxName & Chr(10)
                        m = m & "My Type of Player: " & chk.MyTypeOfPlayer

                    End If
                Next
            End If
            MsgBox(m, MsgBoxStyle.OkOnly, "Field Information")

        End If

    End Sub
    ''' <summary>
    ''' Same body as c19_MouseDown; keep the two in step.
    ''' </summary>
    Private Sub c21_MouseDown(sender As Object, e As MouseEventArgs) Handles c21.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim mypic As PictureBox = CType(sender, PictureBox)
            Dim record As Long
            record = MatrixPos4KwadrantMember(mypic.Tag)
            Dim m As String = ""

            m = "Field info: " & mypic.Tag & Chr(10)
            If Matrixpos(record).VeldType = "HomeEntryPoint" Then
                m = m & "Veldtype: " & Matrixpos(record).VeldType & " for " & MatrixPos2HomePoints.item(mypic.Tag) & Chr(10)
            ElseIf Matrixpos(record).VeldType = "StartingPoint" Then
                m = m & "Veldtype: " & Matrixpos(record).VeldType & " for " & MatrixPos2StartingPoints.item(mypic.Tag) & Chr(10)
            Else
                m = m & "Veldtype: " & Matrixpos(record).VeldType & Chr(10)
            End If
            m = m & "In use by: " & Matrixpos(record).InUseBy & Chr(10)

            If Matrixpos(record).InUseBy <> "None" Then
                For Each chk As PawnRecord In Pawns
                    If chk.MyTag = Matrixpos(record).InUseBy Then
                        m = m & "PawnInfo:" & Chr(10)
                        m = m & "My Alias: " & chk.MyAlias & Chr(10)
                        m = m & "My Color: " & chk.MyColor & Chr(10)
                        m = m & "My Home Location: " & chk.MyBaseLocation & Chr(10)
                        m = m & "My Current Location: " & chk.MyCurrentLocation & Chr(10)
                        m = m & "My PictureName: " & chk.MyPicBoxName & Chr(10)
                        m = m & "My Type of Player: " & chk.MyTypeOfPlayer

                    End If
                Next
            End If
            MsgBox(m, MsgBoxStyle.OkOnly, "Field Information")

        End If

    End Sub

    ''' <summary>
    ''' Same body as c19_MouseDown; keep the two in step.
    ''' </summary>
    Private Sub c22_MouseDown(sender As Object, e As MouseEventArgs) Handles c22.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim mypic As PictureBox = CType(sender, PictureBox)
            Dim record As Long
            record = MatrixPos4KwadrantMember(mypic.Tag)
            Dim m As String = ""

            m = "Field info: " & mypic.Tag & Chr(10)
            If Matrixpos(record).VeldType = "HomeEntryPoint" Then
                m = m & "Veldtype: " & Matrixpos(record).VeldType & " for " & MatrixPos2HomePoints.item(mypic.Tag) & Chr(10)
            ElseIf Matrixpos(record).VeldType = "StartingPoint" Then
                m = m & "Veldtype: " & Matrixpos(record).VeldType & " for " & MatrixPos2StartingPoints.item(mypic.Tag) & Chr(10)
            Else
                m = m & "Veldtype: " & Matrixpos(record).VeldType & Chr(10)
            End If
            m = m & "In use by: " & Matrixpos(record).InUseBy & Chr(10)

            If Matrixpos(record).InUseBy <> "None" Then
                For Each chk As PawnRecord In Pawns
                    If chk.MyTag = Matrixpos(record).InUseBy Then
                        m = m & "PawnInfo:" & Chr(10)
                        m = m & "My Alias: " & chk.MyAlias & Chr(10)
                        m = m & "My Color: " & chk.MyColor & Chr(10)
                        m = m & "My Home Location: " & chk.MyBaseLocation & Chr(10)
                        m = m & "My Current Location: " & chk.MyCurrentLocation & Chr(10)
                        m = m & "My PictureName: " & chk.MyPicBoxName & Chr(10)
                        m = m & "My Type of Player: " & chk.MyTypeOfPlayer

                    End If
                Next
            End If
            MsgBox(m, MsgBoxStyle.OkOnly, "Field Information")

        End If

    End Sub

    ''' <summary>
    ''' Same body as c19_MouseDown; keep the two in step.
    ''' </summary>
    Private Sub c23_MouseDown(sender As Object, e As MouseEventArgs) Handles c23.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim mypic As PictureBox = CType(sender, PictureBox)
            Dim record As Long
            record = MatrixPos4KwadrantMember(mypic.Tag)
            Dim m As String = ""

            m = "Field info: " & mypic.Tag & Chr(10)
            If Matrixpos(record).VeldType = "HomeEntryPoint" Then
                m = m & "Veldtype: " & Matrixpos(record).VeldType & " for " & MatrixPos2HomePoints.item(mypic.Tag) & Chr(10)
            ElseIf Matrixpos(record).VeldType = "StartingPoint" Then
                m = m & "Veldtype: " & Matrixpos(record).VeldType & " for " & MatrixPos2StartingPoints.item(mypic.Tag) & Chr(10)
            Else
                m = m & "Veldtype: " & Matrixpos(record).VeldType & Chr(10)
            End If
            m = m & "In use by: " & Matrixpos(record).InUseBy & Chr(10)

            If Matrixpos(record).InUseBy <> "None" Then
                For Each chk As PawnRecord In Pawns
                    If chk.MyTag = Matrixpos(record).InUseBy Then
                        m = m & "PawnInfo:" & Chr(10)
                        m = m & "My Alias: " & chk.MyAlias & Chr(10)
                        m = m & "My Color: " & chk.MyColor & Chr(10)
                        m = m & "My Home Location: " & chk.MyBaseLocation & Chr(10)
                        m = m & "My Current Location: " & chk.MyCurrentLocation & Chr(10)
                        m = m & "My PictureName: " & chk.MyPicBoxName & Chr(10)
                        m = m & "My Type of Player: " & chk.MyTypeOfPlayer

                    End If
                Next
            End If
            MsgBox(m, MsgBoxStyle.OkOnly, "Field Information")

        End If

    End Sub
    ''' <summary>
    ''' Same body as c19_MouseDown; keep the two in step.
    ''' </summary>
    Private Sub c24_MouseDown(sender As Object, e As MouseEventArgs) Handles c24.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim mypic As PictureBox = CType(sender, PictureBox)
            Dim record As Long
            record = MatrixPos4KwadrantMember(mypic.Tag)
            Dim m As String = ""

            m = "Field info: " & mypic.Tag & Chr(10)
            If Matrixpos(record).VeldType = "HomeEntryPoint" Then
                m = m & "Veldtype: " & Matrixpos(record).VeldType & " for " & MatrixPos2HomePoints.item(mypic.Tag) & Chr(10)
            ElseIf Matrixpos(record).VeldType = "StartingPoint" Then
                m = m & "Veldtype: " & Matrixpos(record).VeldType & " for " & MatrixPos2StartingPoints.item(mypic.Tag) & Chr(10)
            Else
                m = m & "Veldtype: " & Matrixpos(record).VeldType & Chr(10)
            End If
            m = m & "In use by: " & Matrixpos(record).InUseBy & Chr(10)

            If Matrixpos(record).InUseBy <> "None" Then
                For Each chk As PawnRecord In Pawns
                    If chk.MyTag = Matrixpos(record).InUseBy Then
                        m = m & "PawnInfo:" & Chr(10)
                        m = m & "My Alias: " & chk.MyAlias & Chr(10)
                        m = m & "My Color: " & chk.MyColor & Chr(10)
                        m = m & "My Home Location: " & chk.MyBaseLocation & Chr(10)
                        m = m & "My Current Location: " & chk.MyCurrentLocation & Chr(10)
                        m = m & "My PictureName: " & chk.MyPicBoxName & Chr(10)
                        m = m & "My Type of Player: " & chk.MyTypeOfPlayer

                    End If
                Next
            End If
            MsgBox(m, MsgBoxStyle.OkOnly, "Field Information")

        End If

    End Sub
    ''' <summary>
    ''' Same body as c19_MouseDown; keep the two in step.
    ''' </summary>
    Private Sub c25_MouseDown(sender As Object, e As MouseEventArgs) Handles c25.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right And DebugRun Then
            Dim mypic As PictureBox = CType(sender, PictureBox)
            Dim record As Long
            record = MatrixPos4KwadrantMember(mypic.Tag)
            Dim m As String = ""

            m = "Field info: " & mypic.Tag & Chr(10)
            If Matrixpos(record).VeldType = "HomeEntryPoint" Then
                m = m & "Veldtype: " & Matrixpos(record).VeldType & " for " & MatrixPos2HomePoints.item(mypic.Tag) & Chr(10)
            ElseIf Matrixpos(record).VeldType = "StartingPoint" Then
                m = m & "Veldtype: " & Matrixpos(record).VeldType & " for " & MatrixPos2StartingPoints.item(mypic.Tag) & Chr(10)
            Else
                m = m & "Veldtype: " & Matrixpos(record).VeldType & Chr(10)
            End If
            m = m & "In use by: " & Matrixpos(record).InUseBy & Chr(10)

            If Matrixpos(record).InUseBy <> "None" Then
                For Each chk As PawnRecord In Pawns
                    If chk.MyTag = Matrixpos(record).InUseBy Then
                        m = m & "PawnInfo:" & Chr(10)
                        m = m & "My Alias: " & chk.MyAlias & Chr(10)
                        m = m & "My Color: " & chk.MyColor & Chr(10)
                        m = m & "My Home Location: " & chk.MyBaseLocation & Chr(10)
                        m = m & "My Current Location: " & chk.MyCurrentLocation & Chr(10)
                        m = m & "My PictureName: " & chk.MyPicBoxName & Chr(10)
                        m = m & "My Type of Player: " & chk.MyTypeOfPlayer

                    End If
                Next
            End If
            MsgBox(m, MsgBoxStyle.OkOnly, "Field Information")

        End If

    End Sub

End Class
End Namespace
