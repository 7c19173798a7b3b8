' Shows a debugging message box when a home field picture box on the form is right-clicked while
' DebugRun is set. Each handler is bound by its Handles clause to one home field control. It finds
' the HomeRecord whose MyPicBoxName equals the clicked control's Name in that colour's collection
' (RedHome, BlueHome, GreenHome or BlackHome) and reports its Position and InUseBy. When InUseBy
' is not the "None" marker, it also appends the fields of each PawnRecord in Pawns whose MyTag
' equals that value. The handlers only read this shared state and change nothing, so clicks can
' happen in any order without affecting play.
Namespace Quatevik
Partial Public Class Quatevik
    Inherits Form


    ''' <summary>
    ''' Debug inspector for the first red home field. It is raised for every mouse button, but the
    ''' guard below limits its work to right-clicks in debug runs. It only reads RedHome and Pawns.
    ''' </summary>
    Private Sub red_home_0_MouseDown(sender As Object, e As MouseEventArgs) Handles red_home_0.MouseDown
        ' Both a right-button press and the DebugRun flag are required. VB's And evaluates both
        ' operands, which does no harm here because neither has side effects. Left clicks, and any
        ' click while DebugRun is off, fall through and do nothing.
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox
            ' Starts at -1 so that the increment at the top of each pass leaves it equal to the
            ' zero-based index of the record being compared.
            Dim counter As Integer = -1
            Dim infoBox As String = ""
            ' The implicit narrowing from Object to PictureBox throws InvalidCastException at
            ' runtime if the sender is not a PictureBox. The Handles clause binds this handler
            ' only to red_home_0.
            SenderObject = sender
            Dim i As HomeRecord
            For Each i In RedHome
                ' Worked example: if the third record in RedHome carries the clicked box's name,
                ' counter goes -1, 0, 1, 2 and Exit For stops it at 2, the index used for every
                ' read below. The lookup relies on some RedHome record holding this exact control
                ' name.
                counter = counter + 1
                If i.MyPicBoxName = SenderObject.Name Then
                    Exit For
                End If
            Next
            ' Tag is an Object, and the & operator converts it to text. A Nothing Tag contributes
            ' an empty string. The header lines end in vbCrLf, while the pawn lines further down
            ' end in vbLf.
            infoBox = "Home Field info: " & SenderObject.Tag & vbCrLf
            infoBox = infoBox & "Name:" & SenderObject.Name & vbCrLf
            infoBox = infoBox & "Position:" & RedHome(counter).Position & vbCrLf
            infoBox = infoBox & "In use by: " & RedHome(counter).InUseBy & vbCrLf & vbCrLf
            ' "None" marks a free home field. Any other InUseBy value is treated as a pawn's MyTag
            ' and resolved against Pawns.
            If Not RedHome(counter).InUseBy = "None" Then
                Dim pawn As PawnRecord
                ' The loop does not stop at the first hit, so every pawn whose MyTag equals
                ' InUseBy appends its own block. If none matches, only the field header is shown.
                For Each pawn In Pawns
                    If pawn.MyTag = RedHome(counter).InUseBy Then
                        infoBox = infoBox & "PawnInfo:" & vbLf
                        infoBox = infoBox & "My Alias: " & pawn.MyAlias & vbLf
                        infoBox = infoBox & "My Color: " & pawn.MyColor & vbLf
                        infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & vbLf
                        infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & vbLf
                        infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & vbLf
                        ' This line has no trailing line break, so it closes the message text.
                        infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If

            ' MsgBox is modal: the handler, and input to the form, wait until OK is pressed.
            MsgBox(infoBox, vbOKOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Same inspection for the second red home field. The record is found by name rather than by a
    ''' fixed index, so the order of records in RedHome does not have to follow the control
    ''' numbering.
    ''' </summary>
    Private Sub red_home_1_MouseDown(sender As Object, e As MouseEventArgs) Handles red_home_1.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox
            Dim counter As Integer = -1
            Dim infoBox As String = ""
            SenderObject = sender
            Dim i As HomeRecord
            For Each i In RedHome
                counter = counter + 1
                ' The match compares the record's MyPicBoxName with the control's designer Name,
                ' so the two must be kept identical whenever either is renamed.
                If i.MyPicBoxName = SenderObject.Name Then
                    Exit For
                End If
            Next
            infoBox = "Home Field info: " & SenderObject.Tag & vbCrLf
            infoBox = infoBox & "Name:" & SenderObject.Name & vbCrLf
            ' counter re-indexes RedHome for each read instead of using the loop variable i, so
            ' these values come straight from the collection entry at the found position.
            infoBox = infoBox & "Position:" & RedHome(counter).Position & vbCrLf
            infoBox = infoBox & "In use by: " & RedHome(counter).InUseBy & vbCrLf & vbCrLf
            If Not RedHome(counter).InUseBy = "None" Then
                Dim pawn As PawnRecord
                For Each pawn In Pawns
                    ' InUseBy is compared with MyTag, the pawn's identifier, not with its alias or
                    ' picture box name.
                    If pawn.MyTag = RedHome(counter).InUseBy Then
                        infoBox = infoBox & "PawnInfo:" & vbLf
                        infoBox = infoBox & "My Alias: " & pawn.MyAlias & vbLf
                        infoBox = infoBox & "My Color: " & pawn.MyColor & vbLf
                        infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & vbLf
                        infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & vbLf
                        infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & vbLf
                        infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If

            ' Displays the assembled text with a single OK button and the fixed caption used by
            ' every home field handler.
            MsgBox(infoBox, vbOKOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Third red home field. The control-to-record mapping relies only on names, exactly as in the
    ''' two handlers above.
    ''' </summary>
    Private Sub red_home_2_MouseDown(sender As Object, e As MouseEventArgs) Handles red_home_2.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox
            Dim counter As Integer = -1
            Dim infoBox As String = ""
            SenderObject = sender
            Dim i As HomeRecord
            For Each i In RedHome
                counter = counter + 1
                ' If two RedHome records carried this name, Exit For would stop at the earlier
                ' one, so only that record is reported.
                If i.MyPicBoxName = SenderObject.Name Then
                    Exit For
                End If
            Next
            infoBox = "Home Field info: " & SenderObject.Tag & vbCrLf
            infoBox = infoBox & "Name:" & SenderObject.Name & vbCrLf
            infoBox = infoBox & "Position:" & RedHome(counter).Position & vbCrLf
            infoBox = infoBox & "In use by: " & RedHome(counter).InUseBy & vbCrLf & vbCrLf
            ' The pawn search covers the whole Pawns collection, not just red pawns, so a field
            ' occupied by any colour's pawn is still resolved.
            If Not RedHome(counter).InUseBy = "None" Then
                Dim pawn As PawnRecord
                For Each pawn In Pawns
                    If pawn.MyTag = RedHome(counter).InUseBy Then
                        infoBox = infoBox & "PawnInfo:" & vbLf
                        infoBox = infoBox & "My Alias: " & pawn.MyAlias & vbLf
                        infoBox = infoBox & "My Color: " & pawn.MyColor & vbLf
                        infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & vbLf
                        infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & vbLf
                        infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & vbLf
                        infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If

            ' No state is modified before or after the message box, so dismissing it leaves the
            ' game exactly as it was.
            MsgBox(infoBox, vbOKOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Last of the red handlers. Its body matches the other three apart from the Handles target, so
    ''' any change to the message layout must be made in every handler to keep the output
    ''' consistent.
    ''' </summary>
    Private Sub red_home_3_MouseDown(sender As Object, e As MouseEventArgs) Handles red_home_3.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox
            Dim counter As Integer = -1
            Dim infoBox As String = ""
            SenderObject = sender
            Dim i As HomeRecord
            For Each i In RedHome
                counter = counter + 1
                ' Here the expected match is the fourth red record, which puts counter at 3 when
                ' the loop exits, provided RedHome lists its records in control order.
                If i.MyPicBoxName = SenderObject.Name Then
                    Exit For
                End If
            Next
            infoBox = "Home Field info: " & SenderObject.Tag & vbCrLf
            infoBox = infoBox & "Name:" & SenderObject.Name & vbCrLf
            infoBox = infoBox & "Position:" & RedHome(counter).Position & vbCrLf
            infoBox = infoBox & "In use by: " & RedHome(counter).InUseBy & vbCrLf & vbCrLf
            ' The "None" test is an exact, case-sensitive string comparison under VB's default
            ' binary comparison, so the marker must be stored with this exact spelling.
            If Not RedHome(counter).InUseBy = "None" Then
                Dim pawn As PawnRecord
                For Each pawn In Pawns
                    If pawn.MyTag = RedHome(counter).InUseBy Then
                        infoBox = infoBox & "PawnInfo:" & vbLf
                        infoBox = infoBox & "My Alias: " & pawn.MyAlias & vbLf
                        infoBox = infoBox & "My Color: " & pawn.MyColor & vbLf
                        infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & vbLf
                        infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & vbLf
                        infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & vbLf
                        infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If

            MsgBox(infoBox, vbOKOnly, "Field Information")
        End If
    End Sub



    ''' <summary>
    ''' Blue counterpart of the red handlers. The only difference is that the record search and
    ''' every indexed read use BlueHome instead of RedHome.
    ''' </summary>
    Private Sub blue_home_0_MouseDown(sender As Object, e As MouseEventArgs) Handles blue_home_0.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox
            Dim counter As Integer = -1
            Dim infoBox As String = ""
            SenderObject = sender
            Dim i As HomeRecord
            ' Only BlueHome is searched, so a blue control's name must appear among the blue
            ' records for the lookup to land on it.
            For Each i In BlueHome
                counter = counter + 1
                If i.MyPicBoxName = SenderObject.Name Then
                    Exit For
                End If
            Next
            ' The Tag line comes first so the field's own label heads the box, followed by the
            ' control name, position and occupant.
            infoBox = "Home Field info: " & SenderObject.Tag & vbCrLf
            infoBox = infoBox & "Name:" & SenderObject.Name & vbCrLf
            infoBox = infoBox & "Position:" & BlueHome(counter).Position & vbCrLf
            infoBox = infoBox & "In use by: " & BlueHome(counter).InUseBy & vbCrLf & vbCrLf
            ' Fields without an occupant skip the Pawns scan entirely and show only these header
            ' lines.
            If Not BlueHome(counter).InUseBy = "None" Then
                Dim pawn As PawnRecord
                For Each pawn In Pawns
                    If pawn.MyTag = BlueHome(counter).InUseBy Then
                        infoBox = infoBox & "PawnInfo:" & vbLf
                        infoBox = infoBox & "My Alias: " & pawn.MyAlias & vbLf
                        infoBox = infoBox & "My Color: " & pawn.MyColor & vbLf
                        infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & vbLf
                        infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & vbLf
                        infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & vbLf
                        infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If

            MsgBox(infoBox, vbOKOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Second blue home field. The lookup walks BlueHome from its start on every click, so the cost
    ''' grows with the collection's length, which stays small for a home area.
    ''' </summary>
    Private Sub blue_home_1_MouseDown(sender As Object, e As MouseEventArgs) Handles blue_home_1.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox
            Dim counter As Integer = -1
            Dim infoBox As String = ""
            SenderObject = sender
            Dim i As HomeRecord
            For Each i In BlueHome
                counter = counter + 1
                ' On a match the loop exits with counter holding that record's index. Subsequent
                ' entries are not examined.
                If i.MyPicBoxName = SenderObject.Name Then
                    Exit For
                End If
            Next
            infoBox = "Home Field info: " & SenderObject.Tag & vbCrLf
            infoBox = infoBox & "Name:" & SenderObject.Name & vbCrLf
            infoBox = infoBox & "Position:" & BlueHome(counter).Position & vbCrLf
            infoBox = infoBox & "In use by: " & BlueHome(counter).InUseBy & vbCrLf & vbCrLf
            ' A non-"None" value is expected to equal some pawn's MyTag. If it equals none, the
            ' box still shows the raw InUseBy value above with no pawn block.
            If Not BlueHome(counter).InUseBy = "None" Then
                Dim pawn As PawnRecord
                For Each pawn In Pawns
                    If pawn.MyTag = BlueHome(counter).InUseBy Then
                        infoBox = infoBox & "PawnInfo:" & vbLf
                        infoBox = infoBox & "My Alias: " & pawn.MyAlias & vbLf
                        infoBox = infoBox & "My Color: " & pawn.MyColor & vbLf
                        infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & vbLf
                        infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & vbLf
                        infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & vbLf
                        infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If

            MsgBox(infoBox, vbOKOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Third blue home field. This handler reads BlueHome and Pawns exactly like its siblings and
    ''' writes nothing.
    ''' </summary>
    Private Sub blue_home_2_MouseDown(sender As Object, e As MouseEventArgs) Handles blue_home_2.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox
            Dim counter As Integer = -1
            Dim infoBox As String = ""
            SenderObject = sender
            Dim i As HomeRecord
            For Each i In BlueHome
                counter = counter + 1
                ' As in every handler, the comparison is against the designer Name of the clicked
                ' PictureBox, not against its Tag.
                If i.MyPicBoxName = SenderObject.Name Then
                    Exit For
                End If
            Next
            infoBox = "Home Field info: " & SenderObject.Tag & vbCrLf
            infoBox = infoBox & "Name:" & SenderObject.Name & vbCrLf
            infoBox = infoBox & "Position:" & BlueHome(counter).Position & vbCrLf
            infoBox = infoBox & "In use by: " & BlueHome(counter).InUseBy & vbCrLf & vbCrLf
            If Not BlueHome(counter).InUseBy = "None" Then
                Dim pawn As PawnRecord
                For Each pawn In Pawns
                    ' MyBaseLocation and MyCurrentLocation are appended side by side, so a pawn
                    ' still sitting on its home field can be checked at a glance.
                    If pawn.MyTag = BlueHome(counter).InUseBy Then
                        infoBox = infoBox & "PawnInfo:" & vbLf
                        infoBox = infoBox & "My Alias: " & pawn.MyAlias & vbLf
                        infoBox = infoBox & "My Color: " & pawn.MyColor & vbLf
                        infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & vbLf
                        infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & vbLf
                        infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & vbLf
                        infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If

            MsgBox(infoBox, vbOKOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Fourth blue home field. The body repeats the earlier blue handlers with only the Handles
    ''' target changed.
    ''' </summary>
    Private Sub blue_home_3_MouseDown(sender As Object, e As MouseEventArgs) Handles blue_home_3.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox
            Dim counter As Integer = -1
            Dim infoBox As String = ""
            SenderObject = sender
            Dim i As HomeRecord
            For Each i In BlueHome
                counter = counter + 1
                ' With the fourth blue record matching, counter ends at 3, provided BlueHome lists
                ' its records in control order.
                If i.MyPicBoxName = SenderObject.Name Then
                    Exit For
                End If
            Next
            infoBox = "Home Field info: " & SenderObject.Tag & vbCrLf
            infoBox = infoBox & "Name:" & SenderObject.Name & vbCrLf
            infoBox = infoBox & "Position:" & BlueHome(counter).Position & vbCrLf
            infoBox = infoBox & "In use by: " & BlueHome(counter).InUseBy & vbCrLf & vbCrLf
            If Not BlueHome(counter).InUseBy = "None" Then
                Dim pawn As PawnRecord
                For Each pawn In Pawns
                    ' Each matching pawn adds a "PawnInfo:" heading before its fields, so several
                    ' occupants would each appear under their own heading.
                    If pawn.MyTag = BlueHome(counter).InUseBy Then
                        infoBox = infoBox & "PawnInfo:" & vbLf
                        infoBox = infoBox & "My Alias: " & pawn.MyAlias & vbLf
                        infoBox = infoBox & "My Color: " & pawn.MyColor & vbLf
                        infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & vbLf
                        infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & vbLf
                        infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & vbLf
                        infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If

            ' Caption and button style are shared with all the other handlers, so the boxes look
            ' the same whichever field is clicked.
            MsgBox(infoBox, vbOKOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Green counterpart. Every lookup and indexed read here targets GreenHome, while the pawn
    ''' search still covers all of Pawns.
    ''' </summary>
    Private Sub green_home_0_MouseDown(sender As Object, e As MouseEventArgs) Handles green_home_0.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox
            Dim counter As Integer = -1
            Dim infoBox As String = ""
            SenderObject = sender
            Dim i As HomeRecord
            For Each i In GreenHome
                counter = counter + 1
                ' The first GreenHome record whose MyPicBoxName equals the control's Name decides
                ' which entry is shown.
                If i.MyPicBoxName = SenderObject.Name Then
                    Exit For
                End If
            Next
            infoBox = "Home Field info: " & SenderObject.Tag & vbCrLf
            infoBox = infoBox & "Name:" & SenderObject.Name & vbCrLf
            infoBox = infoBox & "Position:" & GreenHome(counter).Position & vbCrLf
            infoBox = infoBox & "In use by: " & GreenHome(counter).InUseBy & vbCrLf & vbCrLf
            ' Occupancy is decided purely by the InUseBy string stored in GreenHome, not by
            ' checking any pawn's MyCurrentLocation.
            If Not GreenHome(counter).InUseBy = "None" Then
                Dim pawn As PawnRecord
                For Each pawn In Pawns
                    If pawn.MyTag = GreenHome(counter).InUseBy Then
                        infoBox = infoBox & "PawnInfo:" & vbLf
                        infoBox = infoBox & "My Alias: " & pawn.MyAlias & vbLf
                        infoBox = infoBox & "My Color: " & pawn.MyColor & vbLf
                        infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & vbLf
                        infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & vbLf
                        infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & vbLf
                        infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If

            MsgBox(infoBox, vbOKOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Second green home field. It reuses the search-then-report pattern of the handlers above
    ''' without variation.
    ''' </summary>
    Private Sub green_home_1_MouseDown(sender As Object, e As MouseEventArgs) Handles green_home_1.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox
            Dim counter As Integer = -1
            Dim infoBox As String = ""
            SenderObject = sender
            Dim i As HomeRecord
            For Each i In GreenHome
                counter = counter + 1
                ' counter is local, so it starts again from -1 on every click and carries nothing
                ' over between events.
                If i.MyPicBoxName = SenderObject.Name Then
                    Exit For
                End If
            Next
            infoBox = "Home Field info: " & SenderObject.Tag & vbCrLf
            infoBox = infoBox & "Name:" & SenderObject.Name & vbCrLf
            infoBox = infoBox & "Position:" & GreenHome(counter).Position & vbCrLf
            infoBox = infoBox & "In use by: " & GreenHome(counter).InUseBy & vbCrLf & vbCrLf
            If Not GreenHome(counter).InUseBy = "None" Then
                Dim pawn As PawnRecord
                For Each pawn In Pawns
                    ' MyTypeOfPlayer and the other pawn properties are concatenated with &, which
                    ' turns each value into text for the message.
                    If pawn.MyTag = GreenHome(counter).InUseBy Then
                        infoBox = infoBox & "PawnInfo:" & vbLf
                        infoBox = infoBox & "My Alias: " & pawn.MyAlias & vbLf
                        infoBox = infoBox & "My Color: " & pawn.MyColor & vbLf
                        infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & vbLf
                        infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & vbLf
                        infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & vbLf
                        infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If

            MsgBox(infoBox, vbOKOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Third green home field. Apart from the Handles target it matches green_home_0 line for line.
    ''' </summary>
    Private Sub green_home_2_MouseDown(sender As Object, e As MouseEventArgs) Handles green_home_2.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox
            Dim counter As Integer = -1
            Dim infoBox As String = ""
            SenderObject = sender
            Dim i As HomeRecord
            For Each i In GreenHome
                counter = counter + 1
                ' This handler relies on GreenHome containing a record named after green_home_2.
                If i.MyPicBoxName = SenderObject.Name Then
                    Exit For
                End If
            Next
            infoBox = "Home Field info: " & SenderObject.Tag & vbCrLf
            infoBox = infoBox & "Name:" & SenderObject.Name & vbCrLf
            infoBox = infoBox & "Position:" & GreenHome(counter).Position & vbCrLf
            infoBox = infoBox & "In use by: " & GreenHome(counter).InUseBy & vbCrLf & vbCrLf
            ' Only an occupied field triggers the scan of Pawns. Free fields cost a single search
            ' of GreenHome.
            If Not GreenHome(counter).InUseBy = "None" Then
                Dim pawn As PawnRecord
                For Each pawn In Pawns
                    If pawn.MyTag = GreenHome(counter).InUseBy Then
                        infoBox = infoBox & "PawnInfo:" & vbLf
                        infoBox = infoBox & "My Alias: " & pawn.MyAlias & vbLf
                        infoBox = infoBox & "My Color: " & pawn.MyColor & vbLf
                        infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & vbLf
                        infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & vbLf
                        infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & vbLf
                        infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If

            MsgBox(infoBox, vbOKOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Fourth green home field. Like the others, it is inert unless DebugRun is set at the time of
    ''' the right-click.
    ''' </summary>
    Private Sub green_home_3_MouseDown(sender As Object, e As MouseEventArgs) Handles green_home_3.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox
            Dim counter As Integer = -1
            Dim infoBox As String = ""
            SenderObject = sender
            Dim i As HomeRecord
            For Each i In GreenHome
                counter = counter + 1
                ' With the fourth green record matching, counter stops at 3, provided GreenHome
                ' lists its records in control order.
                If i.MyPicBoxName = SenderObject.Name Then
                    Exit For
                End If
            Next
            infoBox = "Home Field info: " & SenderObject.Tag & vbCrLf
            infoBox = infoBox & "Name:" & SenderObject.Name & vbCrLf
            infoBox = infoBox & "Position:" & GreenHome(counter).Position & vbCrLf
            infoBox = infoBox & "In use by: " & GreenHome(counter).InUseBy & vbCrLf & vbCrLf
            If Not GreenHome(counter).InUseBy = "None" Then
                Dim pawn As PawnRecord
                For Each pawn In Pawns
                    If pawn.MyTag = GreenHome(counter).InUseBy Then
                        infoBox = infoBox & "PawnInfo:" & vbLf
                        infoBox = infoBox & "My Alias: " & pawn.MyAlias & vbLf
                        infoBox = infoBox & "My Color: " & pawn.MyColor & vbLf
                        infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & vbLf
                        infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & vbLf
                        infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & vbLf
                        infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If

            ' Closing the box ends the handler. No redraw or state update follows.
            MsgBox(infoBox, vbOKOnly, "Field Information")
        End If
    End Sub

    ''' <summary>
    ''' Black counterpart for the first black home field. Both the name search and every indexed
    ''' read use BlackHome.
    ''' </summary>
    Private Sub black_home_0_MouseDown(sender As Object, e As MouseEventArgs) Handles black_home_0.MouseDown
        If e.Button = MouseButtons.Right And DebugRun Then
            Dim SenderObject As PictureBox
            Dim counter As Integer = -1
            Dim infoBox As String = ""
            SenderObject = sender
            Dim i As HomeRecord
            For Each i In BlackHome
                counter = counter + 1
                ' The match must come from BlackHome. A record for this control placed only in
                ' another colour's list would not be found here.
                If i.MyPicBoxName = SenderObject.Name Then
                    Exit For
                End If
            Next
            infoBox = "Home Field info: " & SenderObject.Tag & vbCrLf
            infoBox = infoBox & "Name:" & SenderObject.Name & vbCrLf
            infoBox = infoBox & "Position:" & BlackHome(counter).Position & vbCrLf
            infoBox = infoBox & "In use by: " & BlackHome(counter).InUseBy & vbCrLf & vbCrLf
            ' As with the other colours, any InUseBy value other than "None" leads to a scan of
            ' all Pawns for an equal MyTag.
            If Not BlackHome(counter).InUseBy = "None" Then
                Dim pawn As PawnRecord
                For Each pawn In Pawns
                    If pawn.MyTag = BlackHome(counter).InUseBy Then
                        infoBox = infoBox & "PawnInfo:" & vbLf
                        infoBox = infoBox & "My Alias: " & pawn.MyAlias & vbLf
                        infoBox = infoBox & "My Color: " & pawn.MyColor & vbLf
                        infoBox = infoBox & "My Home Location: " & pawn.MyBaseLocation & vbLf
                        infoBox = infoBox & "My Current Location: " & pawn.MyCurrentLocation & vbLf
                        infoBox = infoBox & "My PictureName: " & pawn.MyPicBoxName & vbLf
                        infoBox = infoBox & "My Type of Player: " & pawn.MyTypeOfPlayer
                    End If
                Next
            End If

            ' Shows the black field's details in the same modal box used for every other colour.
            MsgBox(infoBox, vbOKOnly, "Field Information")
        End If
    End Sub



End Class
End Namespace
