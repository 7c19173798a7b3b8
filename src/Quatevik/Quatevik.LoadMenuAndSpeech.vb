' Loads the main game form: it lists the installed speech voices into Talen, builds two pointer
' cursors from images, sets up board and language state, shows a random die face and attaches a
' pop-up menu to pb_menu. setFlag reads My.Settings.Culture to pick the flag and language label,
' and enables the speech controls only when an installed voice's culture contains that code; while
' FormisLoading is True it skips that part. Spreek builds a fresh synthesizer for each call, using
' the voice and the rate and volume from the options form, and Bericht adds a message to the
' history before speaking it. Choosing a new game from the menu shows SetUpGame and then either
' reports the cancel or resets the game and sets GameStage from the number of players.
Imports System.Drawing
Imports System.Timers
Imports System.IO
Imports System.Speech.Synthesis

Namespace Quatevik
Partial Public Class Quatevik
    Inherits System.Windows.Forms.Form


    Private Sub Quatevik_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.KeyPreview = True
        ' Stays True until the end of this handler, so the setFlag call below only updates the
        ' flag and language label and leaves the speech controls and history alone.
        FormisLoading = True

        ' The year, month, day, hour, minute and second are joined without padding or separators,
        ' so the file name's length changes with the time; for example, minute 9 adds one digit
        ' and minute 10 adds two.
        Init.DebugLogFile = IO.Path.Combine(Init.LogDir, "Debugrun_" & System.DateTime.Now.Year.ToString & System.DateTime.Now.Month.ToString & System.DateTime.Now.Day.ToString & System.DateTime.Now.Hour.ToString & System.DateTime.Now.Minute.ToString & System.DateTime.Now.Second.ToString & ".log")

        Try

            synthVoice = New SpeechSynthesizer
            ' Starts at -1 so the first voice goes to index 0; ReDim Preserve grows Talen by one
            ' element for each voice and keeps the earlier entries.
            Dim Cnt As Integer = -1

            For Each v As InstalledVoice In synthVoice.GetInstalledVoices
                With v.VoiceInfo
                    Cnt += 1
                    ReDim Preserve Talen(Cnt)
                    ' Keeps the first two characters of the culture name, so "en-US" gives "en".
                    Talen(Cnt).Land = Strings.Left(.Culture.ToString, 2)
                    Talen(Cnt).Culture = .Culture.ToString
                    Talen(Cnt).Voice = .Name
                End With
            Next
            ' This synthesizer is used only to list the voices; Spreek creates its own each time
            ' it speaks.
            synthVoice.Dispose()

            AutomaticIfOnlyOneAvailable = CInt(My.Settings.AutoMove)

            ' Each cursor is made from the icon's file, as Mono takes a handle for an X cursor, and
            ' 32 x 32, as Mono makes cursors only of whole bytes a row.
            Dim OldCursor As Bitmap = New Bitmap(graphics.pb_handje.Image, 32, 32)
            ' The bitmap's handle is wrapped as an Icon, converted to icon bytes and loaded back
            ' from a stream, so the Cursor is built from icon data rather than from a handle.
            Dim newicon As Icon = System.Drawing.Icon.FromHandle(OldCursor.GetHicon)
            AanWijzer = New Cursor(New IO.MemoryStream(CType(New IconConverter().ConvertTo(newicon, GetType(Byte())), Byte())))

            Dim Nogo_OldCursor As Bitmap = New Bitmap(graphics.pb_verboden_handje.Image, 32, 32)
            Dim Nogo_newicon As Icon = System.Drawing.Icon.FromHandle(Nogo_OldCursor.GetHicon)
            Nogo_AanWijzer = New Cursor(New IO.MemoryStream(CType(New IconConverter().ConvertTo(Nogo_newicon, GetType(Byte())), Byte())))


        Catch ex As Exception
            ' Any failure while listing voices or building cursors clears Voice, and Spreek then
            ' returns without speaking.
            Voice = ""
        End Try

        frmTalen.VulTalen()

        InitSpecialpoints()

        DrawBoard()

        InitPawnBases()

        InitMatrixPos()

        InitchkSpeech()

        ' Runs after Talen is filled above, because setFlag searches Talen for the voice and the
        ' culture.
        setFlag()


        Randomize()
        ' Rnd returns a value from 0 up to but not including 1, so six times it, floored, is 0 to
        ' 5, and adding 1 gives a face from 1 to 6; for example, 0.99 gives 5.94, then 5, then
        ' face 6.
        Select Case CInt(Math.Floor(6 * Rnd())) + 1
            Case 1 : pb_dice.Image = graphics.pb_dice_1.Image
            Case 2 : pb_dice.Image = graphics.pb_dice_2.Image
            Case 3 : pb_dice.Image = graphics.pb_dice_3.Image
            Case 4 : pb_dice.Image = graphics.pb_dice_4.Image
            Case 5 : pb_dice.Image = graphics.pb_dice_5.Image
            Case 6 : pb_dice.Image = graphics.pb_dice_6.Image

        End Select

        ' Maak eigen menu aan om enkele opties te verstoppen in de menubalk 
        Dim Menu As New ContextMenu

        ' A ContextMenu opens when pb_menu is right-clicked.
        pb_menu.ContextMenu = Menu
        Dim ItemNewGame As New MenuItem
        Dim ItemCloseMenu As New MenuItem
        Dim ItemSeparator1 As New MenuItem
        Dim ItemSeparator2 As New MenuItem
        Dim ItemAbout As New MenuItem
        Dim ItemHelp As New MenuItem
        Dim ItemOptions As New MenuItem
        Dim ItemExit As New MenuItem

        ItemNewGame.Text = "&Set up New Game..."
        ItemCloseMenu.Text = "&Close() Menu"
        ' A MenuItem whose text is "-" is drawn as a separator line.
        ItemSeparator1.Text = "-"
        ItemSeparator2.Text = "-"
        ItemOptions.Text = "&Options.."
        ItemHelp.Text = "&Help (F1)"
        ItemAbout.Text = "&About Quatevik"
        ItemExit.Text = "&Exit Game"

        ' The order of these Add calls is the order the items appear in the menu.
        Menu.MenuItems.Add(ItemNewGame)
        Menu.MenuItems.Add(ItemCloseMenu)
        Menu.MenuItems.Add(ItemSeparator1)
        Menu.MenuItems.Add(ItemOptions)
        Menu.MenuItems.Add(ItemHelp)
        Menu.MenuItems.Add(ItemAbout)
        Menu.MenuItems.Add(ItemSeparator2)
        Menu.MenuItems.Add(ItemExit)
        AddHandler ItemNewGame.Click, AddressOf mnuItemNewGame_click
        AddHandler ItemCloseMenu.Click, AddressOf mnuItemCloseMenu_Click
        AddHandler ItemExit.Click, AddressOf mnuItemExit_Click
        AddHandler ItemAbout.Click, AddressOf mnuAbout_Click
        AddHandler ItemOptions.Click, AddressOf mnuOptions_Click
        AddHandler ItemHelp.Click, AddressOf mnuHelp_Click

        FormisLoading = False

    End Sub


    ''' <summary>
    ''' Argument 0 of the command line is the program path, so the help file must sit in the same
    ''' folder.
    ''' </summary>
    Private Sub mnuHelp_Click(sender As Object, e As EventArgs)
        ' Argument 0 is the program path, so Quatevik.chm is looked up next to the executable.
        Dim AppFileName As String = Environment.GetCommandLineArgs(0)
        Dim AppPath As String = IO.Path.GetDirectoryName(AppFileName)
        Dim HelpHtml As String = AppPath & "\Quatevik.chm"

        Help.ShowHelp(Me, HelpHtml)

    End Sub

    ''' <summary>
    ''' Turns the two-letter culture setting into a display name; any other code, including an empty
    ''' one, gives "English (default)".
    ''' </summary>
    Sub setLanguage()

        Select Case My.Settings.Culture
            Case "nl" : txt_language.Text = "Nederlands"
            Case "en" : txt_language.Text = "English"
            Case "fr" : txt_language.Text = "Fran" & ChrW(231) & "ais" ' Français
            Case "de" : txt_language.Text = "Deutsch"    ' Duits
            Case "es" : txt_language.Text = "Espagnol"   ' Spaans
            Case "el" : txt_language.Text = "Ελληνικά"   ' Grieks
            Case Else : txt_language.Text = "English (default)"

        End Select

    End Sub

    Sub setFlag()

        ' History is cleared only when no game has started, so a change of language during a game
        ' keeps the moves listed.
        If GameStage = "Idle" Then
            ' New game
            lst_history.Items.Clear()
        End If

        Select Case My.Settings.Culture
            Case "nl"
                pb_flag.Image = FrmOptions.pb_nl.Image
                pb_flag.Visible = True
                txt_language.Text = "Nederlands"
            Case "en"
                pb_flag.Image = graphics.pb_english_flag.Image
                pb_flag.Visible = True
                ' For English, the flag follows the culture of the voice whose name matches
                ' txt_voice: a culture containing "US" gives the US flag; otherwise, or with no
                ' match, the English flag stays.
                For Each rec As TaalRecord In Talen
                    If txt_voice.Text = rec.Voice Then
                        If InStr(rec.Culture, "US") Then pb_flag.Image = graphics.pb_us_flag.Image Else pb_flag.Image = graphics.pb_english_flag.Image
                        Exit For
                    End If
                Next
                txt_language.Text = "English"
            Case "de"
                pb_flag.Image = FrmOptions.pb_de.Image
                pb_flag.Visible = True
                txt_language.Text = "Deutsch"
            Case "fr"
                pb_flag.Image = FrmOptions.pb_fr.Image
                pb_flag.Visible = True
                txt_language.Text = "Fran" & ChrW(231) & "ais"
            Case "es"
                pb_flag.Image = FrmOptions.pb_es.Image
                pb_flag.Visible = True
                txt_language.Text = "Espagnol"
            Case "el"
                pb_flag.Image = FrmOptions.pb_el.Image
                pb_flag.Visible = True
                txt_language.Text = "Ελληνικά"
            Case Else
                pb_flag.Visible = False

        End Select

        Dim CultureAvailable As Boolean = False

        ' InStr finds the setting as a substring, so "en" matches "en-GB" and "en-US"; any single
        ' match sets the flag, and the loop does not stop early.
        For Each rec As TaalRecord In Talen
            If InStr(rec.Culture, My.Settings.Culture) Then CultureAvailable = True
        Next

        If CultureAvailable And Not FormisLoading Then
            ' Even with a matching voice, a user's choice to turn voices off keeps speech disabled
            ' and puts message LDO-00039 in the voice box.
            If UserDisabledAvailableVoice Then
                chk_speech.Enabled = False
                btn_test.Enabled = False
                txt_voice.Text = frmTalen.Get_Message("LDO-00039", "", "", "", "", "")
            Else
                chk_speech.Enabled = True
                btn_test.Enabled = True
            End If
        ElseIf Not CultureAvailable And Not FormisLoading Then
            chk_speech.Enabled = False
            btn_test.Enabled = False

            ' Add puts this note at the bottom of the history, while Bericht inserts messages at
            ' the top.
            If Not FormisLoading Then lst_history.Items.Add(frmTalen.Get_Message("LDO-00031", "", "", "", "", ""))

        End If
    End Sub

    Private Sub mnuOptions_Click(sender As Object, e As EventArgs)
        FrmOptions.ShowDialog()

    End Sub

    Private Sub mnuAbout_Click(sender As Object, e As EventArgs)
        frmAbout.ShowDialog()

    End Sub

    Public Sub Spreek(ByRef Txt As String, Optional ByRef Mode As Integer = 1)
        ' mode 0 = Speak Async (geen Wait)
        ' mode 1 = Speak Sync (wait, wordt gebruikt bij dictee)

        If DebugRun Then WriteLog("[Spreek] start speak out: " & Txt)

        ' Speech is skipped when no voice was chosen or the speech box is unchecked.
        If Voice = "" Or Voice Is Nothing Then Exit Sub

        If chk_speech.Checked = False Then Exit Sub

        Try
            ' The die picture is refreshed from Gegooid before speaking; a value outside 1 to 6
            ' leaves the image as it was.
            Select Case Gegooid
                Case 1 : pb_dice.Image = graphics.pb_dice_1.Image
                Case 2 : pb_dice.Image = graphics.pb_dice_2.Image
                Case 3 : pb_dice.Image = graphics.pb_dice_3.Image
                Case 4 : pb_dice.Image = graphics.pb_dice_4.Image
                Case 5 : pb_dice.Image = graphics.pb_dice_5.Image
                Case 6 : pb_dice.Image = graphics.pb_dice_6.Image
            End Select

            ' A new synthesizer is made for every message so the current voice, rate and volume
            ' settings take effect; a Mode other than 0 or 1 sets it up but speaks nothing.
            If synthVoice IsNot Nothing Then synthVoice.Dispose()
            synthVoice = New SpeechSynthesizer()
            synthVoice.SetOutputToDefaultAudioDevice()
            synthVoice.SelectVoice(Voice)
            'rate between -10 lowest to +10 highest
            synthVoice.Rate = bar_rate_2_real_rate()
            synthVoice.Volume = FrmOptions.Volume_bar.Value

            Select Case Mode
                Case 0 : synthVoice.SpeakAsync(Txt)
                Case 1 : synthVoice.Speak(Txt)
            End Select

            If DebugRun Then WriteLog("[Spreek] end sub")
        Catch ex As Exception
            If DebugRun Then WriteLog("[Spreek] error: " & ex.Message)
            ' Errors are logged when debugging and shown to the user, and are not passed on to the
            ' caller.
            MsgBox("Procedure [Spreek] error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Inserting at index 0 keeps the newest message at the top of the history.
    ''' </summary>
    Public Sub Bericht(ByRef Txt As String, Optional ByRef Mode As Integer = 1)
        lst_history.Items.Insert(0, Txt)
        Spreek(Txt, Mode)

    End Sub

    ''' <summary>
    ''' Each case gives the bar value minus 10, so 4 gives -6 and 14 gives 4; bar values 0 to 20
    ''' cover the synthesizer's range of -10 to +10.
    ''' </summary>
    Private Function bar_rate_2_real_rate() As Integer
        Select Case FrmOptions.rate_bar.Value
            Case 0 : Return -10
            Case 2 : Return -8
            Case 4 : Return -6
            Case 6 : Return -4
            Case 8 : Return -2
            Case Else : Return FrmOptions.rate_bar.Value - 10
        End Select

    End Function

    Private Sub mnuItemExit_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The form is closed, then the message loop is stopped, and End then ends the process.
        Me.Close()

        Application.Exit()

        End
    End Sub

    ''' <summary>
    ''' The handler is empty, so this item does nothing except close the menu.
    ''' </summary>
    Private Sub mnuItemCloseMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub mnuItemNewGame_click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Antwoord As MsgBoxResult

        ' With a game running, only Yes (or OK) continues to setup; No and Cancel both leave the
        ' current game as it is.
        If GameInSession Then
            Antwoord = MsgBox(frmTalen.Get_Message("LDO-00025", "", "", "", "", ""), MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, frmTalen.Get_Message("LDO-00026", "", "", "", "", ""))
            If Antwoord = vbOK Or Antwoord = vbYes Then
                lst_history.Items.Clear()
                CancelWasPressed = False
                txt_dice_result.Text = ""
                txt_dice_instruction.Text = ""
                GameStage = "Idle"
                SetUpGame.ShowDialog()
            Else 'Cancel
                Exit Sub
            End If

        Else
            ' AantalSpelers is reset only when no game is running; the branch above keeps the old
            ' count until SetUpGame changes it.
            CancelWasPressed = False
            AantalSpelers = 0
            lst_history.Items.Clear()
            SetUpGame.ShowDialog()
        End If

        'Haal Form naar de voorgrond
        Me.BringToFront()

        ' CancelWasPressed is set to False before the dialog opens, so True here means it was set
        ' while SetUpGame was showing.
        If CancelWasPressed Then
            frmTalen.Show_Message("LDO-00001", "", "", "", "", "") 'Als Cancel is gebruikt bij Setup New Game, doe niets (LDO-00001=Herstart Spel geannuleerd)
            CancelWasPressed = False
        Else

            Resetgame()

            ' With several players the game first sets the playing order and does not count as in
            ' session yet; with one player play starts at once.
            If AantalSpelers > 1 Then
                GameStage = "Bepalen Volgorde"
                grp_dice.Enabled = True
                GameInSession = False
                frmTalen.Show_Message("LDO-00002", "", "", "", "", "") 'Er wordt een nieuw spel gestart
                frmTalen.Show_Message("LDO-00003", "", "", "", "", "")
            Else
                GameStage = "Spel Loopt"
                grp_dice.Enabled = True
                GameInSession = True
                frmTalen.Show_Message("LDO-00004", AantalSpelers.ToString, "", "", "", "")
            End If
            ' Resetgame runs first, so the instruction names the alias of the player at
            ' CurrentPlayer after the reset.
            txt_dice_instruction.Text = frmTalen.Get_Message("LDO-00005", PlayerSequence(CurrentPlayer).myAlias, "", "", "", "")
            txt_dice_result.Text = ""
            frmTalen.Show_Message("LDO-99999", txt_dice_instruction.Text, "", "", "", "")  ' alle melding inlezen

            ' A computer player that comes first has its move started straight away, with no click
            ' from the user.
            If PlayerSequence(CurrentPlayer).MyTypeOfPlayer = "Computer Opponent" Then
                ' Betrokken speler is een computer-opponent
                PerformClick4ComputerPlayer()
            End If
        End If

    End Sub

End Class
End Namespace
