' Provides an options dialog for the auto-move rule and for choosing a speech voice and message
' language among six languages. Load fills one combo box per language from Init.Talen, enables a
' language's radio button only when a voice for it exists, and restores the saved choices while
' FormisLoading stops the change handlers from writing settings. Afterwards each voice radio,
' message radio, combo, scroll bar or the off switch writes its choice straight into My.Settings
' and saves it. The handlers also update Init, the Voice value and controls on the Quatevik form.
Namespace Quatevik
Public Class FrmOptions
    ''' <summary>
    ''' True only for the span of FrmOptions_Load, so that handlers fired by Load's own assignments
    ''' to Checked or SelectedItem exit without saving anything.
    ''' </summary>
    Private FormisLoading As Boolean = False
    ''' <summary>
    ''' Snapshot of AutomaticIfOnlyOneAvailable taken in Load, which Cancel writes back.
    ''' </summary>
    Private AutoMoveOldValue As Integer
    ''' <summary>
    ''' Persists whatever the handlers have already put into My.Settings; most handlers have saved
    ''' already, so this mainly flushes anything left pending.
    ''' </summary>
    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        My.Settings.Save()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Restores only the in-memory auto-move value from the Load snapshot; the other settings
    ''' changed while the dialog was open are not rolled back here.
    ''' </summary>
    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        AutomaticIfOnlyOneAvailable = AutoMoveOldValue
        Me.Close()
    End Sub
    Private Sub FrmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set before any control is touched so that every guarded handler ignores the changes made
        ' below.
        FormisLoading = True
        AutoMoveOldValue = AutomaticIfOnlyOneAvailable
        ' Only the value 1 shows as checked; any other stored value shows as unchecked.
        Select Case AutomaticIfOnlyOneAvailable
            Case = 1
                ' yes
                chk_automove.Checked = True
            Case Else
                'no
                chk_automove.Checked = False
        End Select
        ' Lets pending window messages be processed before the language lists are rebuilt.
        Application.DoEvents()
        cmb_nl.Items.Clear()
        cmb_en.Items.Clear()
        cmb_el.Items.Clear()
        cmb_es.Items.Clear()
        cmb_fr.Items.Clear()
        cmb_de.Items.Clear()
        ' Each language starts out disabled, with a single placeholder item in its own language;
        ' the loop below re-enables a language only if Init.Talen holds a voice whose Land
        ' matches.
        rb_el.Enabled = False
        cmb_el.Items.Add("μη εγκατεστημενο")
        cmb_el.SelectedItem = cmb_el.Items(0)
        rb_es.Enabled = False
        rb_nl.Enabled = False
        cmb_nl.Items.Add("niet geinstalleerd")
        cmb_nl.SelectedItem = cmb_nl.Items(0)
        cmb_es.Items.Add("no instalado")
        cmb_es.SelectedItem = cmb_es.Items(0)
        rb_en.Enabled = False
        cmb_en.Items.Add("not installed")
        cmb_en.SelectedItem = cmb_en.Items(0)
        rb_de.Enabled = False
        cmb_de.Items.Add("nicht installiert")
        cmb_de.SelectedItem = cmb_de.Items(0)
        rb_fr.Enabled = False
        cmb_fr.Items.Add("pas installé")
        cmb_fr.SelectedItem = cmb_fr.Items(0)
        ' The first voice of a language replaces the placeholder, because the combo text still
        ' equals it. Later voices are appended, and re-selecting Items(0) keeps the first voice
        ' selected. For example, with en-US voice A and then en-GB voice B, the list becomes [A,
        ' B] and A stays selected.
        For Each Taal As Init.TaalRecord In Init.Talen
            Select Case Taal.Land
                Case "nl"
                    rb_nl.Enabled = True
                    If cmb_nl.Text = "niet geinstalleerd" Then cmb_nl.Items.Clear()
                    cmb_nl.Items.Add(Taal.Voice)
                    cmb_nl.SelectedItem = cmb_nl.Items(0)
                Case "en"
                    rb_en.Enabled = True
                    If cmb_en.Text = "not installed" Then cmb_en.Items.Clear()
                    cmb_en.Items.Add(Taal.Voice)
                    cmb_en.SelectedItem = cmb_en.Items(0)
                    ' True only for the voice that is currently selected. In the A then B example,
                    ' B does not change the flag, so the flag always follows the first English
                    ' voice.
                    If cmb_en.Text = Taal.Voice Then
                        ' InStr returns the 1-based position or 0, so any Culture that contains
                        ' "US", such as "en-US" (giving 4), picks the US flag, and "en-GB" (giving
                        ' 0) picks the other flag.
                        If InStr(Taal.Culture, "US") Then
                            pb_en.Image = graphics.pb_us_flag.Image
                        Else
                            pb_en.Image = graphics.pb_english_flag.Image
                        End If
                    End If
                Case "fr"
                    rb_fr.Enabled = True
                    If cmb_fr.Text = "pas installé" Then cmb_fr.Items.Clear()
                    cmb_fr.Items.Add(Taal.Voice)
                    cmb_fr.SelectedItem = cmb_fr.Items(0)
                Case "es"
                    rb_es.Enabled = True
                    If cmb_es.Text = "no instalado" Then cmb_es.Items.Clear()
                    cmb_es.Items.Add(Taal.Voice)
                    cmb_es.SelectedItem = cmb_es.Items(0)
                Case "de"
                    rb_de.Enabled = True
                    If cmb_de.Text = "nicht installiert" Then cmb_de.Items.Clear()
                    cmb_de.Items.Add(Taal.Voice)
                    cmb_de.SelectedItem = cmb_de.Items(0)
                Case "el"
                    rb_el.Enabled = True
                    If cmb_el.Text = "μη εγκατεστημενο" Then cmb_el.Items.Clear()
                    cmb_el.Items.Add(Taal.Voice)
                    cmb_el.SelectedItem = cmb_el.Items(0)
            End Select

        Next
        ' Re-selects the saved English voice. cmb_en_SelectedIndexChanged is suppressed while
        ' loading, so the flag logic is repeated here.
        If My.Settings.Culture = "en" Then
            Dim temp_idx As Integer
            ' FindString does a case-insensitive prefix match and returns the first matching
            ' index, or -1 if there is none. In that case the first voice stays selected.
            temp_idx = cmb_en.FindString(My.Settings.Voice)
            If temp_idx <> -1 Then
                cmb_en.SelectedIndex = temp_idx
                For Each Taal As Init.TaalRecord In Init.Talen
                    If cmb_en.Text = Taal.Voice Then
                        If InStr(Taal.Culture, "US") Then
                            pb_en.Image = graphics.pb_us_flag.Image
                        Else
                            pb_en.Image = graphics.pb_english_flag.Image
                        End If
                        Exit For
                    End If
                Next
            End If
        End If
        txt_uitleg.Text = "When during your turn only one single token can move, you  could decide to let the computer perform that move for you. " & vbCrLf & _
        "(less clicking, less chance for a carpal tunnel injury or RSI). " & vbCrLf & vbCrLf & _
        "However, if you play for instance against two or more Computer Opponents who by their nature perform all their moves automatically, you could be a spectator to the game for a long long time until such time you are required to make a tactical decision to choose between two or more Pawns." & _
        vbCrLf & vbCrLf & _
        "It will make you a passive bystander but the option is there if you want it."
        ' Decides below whether the voice controls group is usable; a culture outside the six
        ' handled cases leaves it False and checks no radio button.
        Dim VoiceFound As Boolean = False
        Select Case My.Settings.Culture
            Case "nl"
                ' For the saved culture, its radio is enabled if its combo shows a real voice and
                ' checked if the Quatevik form's voice text is a known voice. Checking it also
                ' checks the matching message-language radio. Otherwise the off switch is checked.
                If IsValidVoice(cmb_nl.Text) Then rb_nl.Enabled = True
                If IsValidVoice(Quatevik.txt_voice.Text) Then
                    rb_nl.Checked = True
                    VoiceFound = True
                    rb_msg_nl.Checked = True
                Else
                    rb_nl.Checked = False
                    ' rb_off_CheckedChanged has no FormisLoading guard, so this assignment runs
                    ' its full body during Load, which clears the voice and sets VoiceDisabled to
                    ' 1.
                    rb_off.Checked = True
                End If
            Case "en"
                If IsValidVoice(cmb_en.Text) Then rb_en.Enabled = True
                If IsValidVoice(Quatevik.txt_voice.Text) Then
                    rb_en.Checked = True
                    VoiceFound = True
                    rb_msg_en.Checked = True
                Else
                    rb_en.Checked = False
                    rb_off.Checked = True
                End If
            Case "fr"
                If IsValidVoice(cmb_fr.Text) Then rb_fr.Enabled = True
                If IsValidVoice(Quatevik.txt_voice.Text) Then
                    rb_fr.Checked = True
                    VoiceFound = True
                    rb_msg_fr.Checked = True
                Else
                    rb_fr.Checked = False
                    rb_off.Checked = True
                End If
            Case "de"
                If IsValidVoice(cmb_de.Text) Then rb_de.Enabled = True
                If IsValidVoice(Quatevik.txt_voice.Text) Then
                    rb_de.Checked = True
                    VoiceFound = True
                    rb_msg_de.Checked = True
                Else
                    rb_de.Checked = False
                    rb_off.Checked = True
                End If
            Case "es"
                If IsValidVoice(cmb_es.Text) Then rb_es.Enabled = True
                If IsValidVoice(Quatevik.txt_voice.Text) Then
                    rb_es.Checked = True
                    VoiceFound = True
                    rb_msg_es.Checked = True
                Else
                    rb_es.Checked = False
                    rb_off.Checked = True
                End If
            Case "el"
                If IsValidVoice(cmb_el.Text) Then rb_el.Enabled = True
                If IsValidVoice(Quatevik.txt_voice.Text) Then
                    rb_el.Checked = True
                    VoiceFound = True
                    rb_msg_el.Checked = True
                Else
                    rb_el.Checked = False
                    rb_off.Checked = True
                End If
        End Select
        If VoiceFound Then
            grp_controls.Enabled = True
        Else
            grp_controls.Enabled = False
        End If
        ' Cleared last, so only user actions from here on reach the guarded handlers.
        FormisLoading = False
    End Sub
    ''' <summary>
    ''' Checked stores 1 and unchecked stores 7; Load treats any value other than 1 as unchecked.
    ''' The value is kept in settings as a string.
    ''' </summary>
    Private Sub chk_automove_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_automove.CheckedChanged
        If FormisLoading Then Exit Sub
        If chk_automove.Checked = True Then
            AutomaticIfOnlyOneAvailable = 1
        Else
            AutomaticIfOnlyOneAvailable = 7
        End If
        My.Settings.AutoMove = AutomaticIfOnlyOneAvailable.ToString
    End Sub
    ''' <summary>
    ''' Only English has a selection handler, because only the English choice decides between two
    ''' flags.
    ''' </summary>
    Private Sub cmb_en_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_en.SelectedIndexChanged
        If FormisLoading Then Exit Sub
        ' Finds the record whose Voice equals the selected text, shows the matching flag, makes
        ' that voice current and saves it with culture "en". Selecting the placeholder matches no
        ' record, so only setFlag runs.
        For Each Taal As Init.TaalRecord In Init.Talen
            If cmb_en.Text = Taal.Voice Then
                If InStr(Taal.Culture, "US") Then
                    pb_en.Image = graphics.pb_us_flag.Image
                    Voice = cmb_en.Text
                    Quatevik.txt_voice.Text = Init.Voice
                    My.Settings.Voice = cmb_en.Text
                    My.Settings.Culture = "en"
                    My.Settings.Save()
                Else
                    pb_en.Image = graphics.pb_english_flag.Image
                    Voice = cmb_en.Text
                    Quatevik.txt_voice.Text = Init.Voice
                    My.Settings.Voice = cmb_en.Text
                    My.Settings.Culture = "en"
                    My.Settings.Save()
                End If
                Quatevik.setFlag()
                Exit For
            End If
        Next
        Quatevik.setFlag()
    End Sub
    ''' <summary>
    ''' The voice radios share the same pattern, run only for the radio that became checked, and
    ''' ignore the one being unchecked.
    ''' </summary>
    Private Sub rb_nl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_nl.CheckedChanged
        If FormisLoading Then Exit Sub
        If rb_nl.Checked Then
            ' Voice is assigned first, and Init.Voice is read afterwards into settings and the
            ' Quatevik text box. The Dutch and German handlers read it straight away, while the
            ' others set culture and speech first.
            Voice = cmb_nl.Text
            My.Settings.Voice = Init.Voice
            My.Settings.Culture = "nl"
            My.Settings.Speech = Speech.Enabled
            Quatevik.txt_voice.Text = Init.Voice
            Quatevik.chk_speech.Checked = True
            Init.UserDisabledAvailableVoice = False
            grp_controls.Enabled = True
            My.Settings.Save()
            ' Checking the message radio runs rb_msg_nl_CheckedChanged, because loading is over.
            ' That handler sets the culture again, calls setFlag and setLanguage, and since rb_nl
            ' is enabled it sets the voice again and calls SetSound("On"), before the two calls
            ' below run once more.
            rb_msg_nl.Checked = True
            Quatevik.setLanguage()
            Quatevik.setFlag()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as rb_nl_CheckedChanged, for German.
    ''' </summary>
    Private Sub rb_de_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_de.CheckedChanged
        If FormisLoading Then Exit Sub
        If rb_de.Checked Then
            Voice = cmb_de.Text
            My.Settings.Voice = Init.Voice
            My.Settings.Culture = "de"
            My.Settings.Speech = Speech.Enabled
            Quatevik.txt_voice.Text = Init.Voice
            Init.UserDisabledAvailableVoice = False
            grp_controls.Enabled = True
            Quatevik.chk_speech.Checked = True
            My.Settings.Save()
            rb_msg_de.Checked = True
            Quatevik.setLanguage()
            Quatevik.setFlag()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as rb_nl_CheckedChanged, for Greek.
    ''' </summary>
    Private Sub rb_el_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_el.CheckedChanged
        If FormisLoading Then Exit Sub
        If rb_el.Checked Then
            Voice = cmb_el.Text
            My.Settings.Culture = "el"
            My.Settings.Speech = Speech.Enabled
            Quatevik.txt_voice.Text = Init.Voice
            Quatevik.chk_speech.Checked = True
            Init.UserDisabledAvailableVoice = False
            grp_controls.Enabled = True
            My.Settings.Voice = Init.Voice
            My.Settings.Save()
            rb_msg_el.Checked = True
            Quatevik.setLanguage()
            Quatevik.setFlag()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as rb_nl_CheckedChanged, for English, taking the voice from cmb_en.
    ''' </summary>
    Private Sub rb_en_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_en.CheckedChanged
        If FormisLoading Then Exit Sub
        If rb_en.Checked Then
            Voice = cmb_en.Text
            My.Settings.Culture = "en"
            My.Settings.Speech = Speech.Enabled
            Quatevik.txt_voice.Text = Init.Voice
            Quatevik.chk_speech.Checked = True
            Init.UserDisabledAvailableVoice = False
            grp_controls.Enabled = True
            My.Settings.Voice = Init.Voice
            My.Settings.Save()
            rb_msg_en.Checked = True
            Quatevik.setLanguage()
            Quatevik.setFlag()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as rb_nl_CheckedChanged, for Spanish.
    ''' </summary>
    Private Sub rb_es_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_es.CheckedChanged
        If FormisLoading Then Exit Sub
        If rb_es.Checked Then
            Voice = cmb_es.Text
            My.Settings.Culture = "es"
            My.Settings.Speech = Speech.Enabled
            Quatevik.txt_voice.Text = Init.Voice
            Quatevik.chk_speech.Checked = True
            Init.UserDisabledAvailableVoice = False
            grp_controls.Enabled = True
            My.Settings.Voice = Init.Voice
            My.Settings.Save()
            rb_msg_es.Checked = True
            Quatevik.setLanguage()
            Quatevik.setFlag()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as rb_nl_CheckedChanged, for French.
    ''' </summary>
    Private Sub rb_fr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_fr.CheckedChanged
        If FormisLoading Then Exit Sub
        If rb_fr.Checked Then
            Voice = cmb_fr.Text
            My.Settings.Culture = "fr"
            My.Settings.Speech = Speech.Enabled
            Quatevik.txt_voice.Text = Init.Voice
            Init.UserDisabledAvailableVoice = False
            Quatevik.chk_speech.Checked = True
            grp_controls.Enabled = True
            My.Settings.Voice = Init.Voice
            My.Settings.Save()
            rb_msg_fr.Checked = True
            Quatevik.setLanguage()
            Quatevik.setFlag()
        End If
    End Sub
    ''' <summary>
    ''' Selects the message language without requiring a voice. If no German voice was found during
    ''' Load, the voice is cleared, the Quatevik text shows message LDO-00038 and sound is switched
    ''' off; otherwise the German combo voice becomes current.
    ''' </summary>
    Private Sub rb_msg_de_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_msg_de.CheckedChanged
        If FormisLoading Then Exit Sub
        If rb_msg_de.Checked Then
            My.Settings.Culture = "de"
            Quatevik.setFlag()
            Quatevik.setLanguage()
            ' The radio's Enabled state is used as the record of whether Load found a voice for
            ' this language.
            If rb_de.Enabled = False Then
                Voice = ""
                My.Settings.Voice = ""
                Quatevik.txt_voice.Text = frmTalen.Get_Message("LDO-00038", "", "", "", "", "")
                SetSound("Off")
            Else
                Voice = cmb_de.Text
                My.Settings.Voice = Init.Voice
                Quatevik.txt_voice.Text = Init.Voice
                SetSound("On")
            End If
            My.Settings.Save()
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as rb_msg_de_CheckedChanged, for Greek.
    ''' </summary>
    Private Sub rb_msg_el_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_msg_el.CheckedChanged
        If FormisLoading Then Exit Sub
        If rb_msg_el.Checked Then
            My.Settings.Culture = "el"
            Quatevik.setFlag()
            Quatevik.setLanguage()
            If rb_el.Enabled = False Then
                Voice = ""
                My.Settings.Voice = ""
                SetSound("Off")
                Quatevik.txt_voice.Text = frmTalen.Get_Message("LDO-00038", "", "", "", "", "")
            Else
                Voice = cmb_el.Text
                My.Settings.Voice = Init.Voice
                Quatevik.txt_voice.Text = Init.Voice
                SetSound("On")
            End If
            My.Settings.Save()
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the other message radios, except that setFlag and setLanguage run after the
    ''' voice and sound have been updated rather than before.
    ''' </summary>
    Private Sub rb_msg_en_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_msg_en.CheckedChanged
        If FormisLoading Then Exit Sub
        If rb_msg_en.Checked Then
            My.Settings.Culture = "en"
            If rb_en.Enabled = False Then
                Voice = ""
                My.Settings.Voice = ""
                Quatevik.txt_voice.Text = frmTalen.Get_Message("LDO-00038", "", "", "", "", "")
                SetSound("Off")
            Else
                Voice = cmb_en.Text
                My.Settings.Voice = Init.Voice
                Quatevik.txt_voice.Text = Init.Voice
                SetSound("On")
            End If
            Quatevik.setFlag()
            Quatevik.setLanguage()
            My.Settings.Save()
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as rb_msg_de_CheckedChanged, for Spanish.
    ''' </summary>
    Private Sub rb_msg_es_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_msg_es.CheckedChanged
        If FormisLoading Then Exit Sub
        If rb_msg_es.Checked Then
            My.Settings.Culture = "es"
            Quatevik.setFlag()
            Quatevik.setLanguage()
            If rb_es.Enabled = False Then
                Voice = ""
                My.Settings.Voice = ""
                Quatevik.txt_voice.Text = frmTalen.Get_Message("LDO-00038", "", "", "", "", "")
                SetSound("Off")
            Else
                Voice = cmb_es.Text
                My.Settings.Voice = Init.Voice
                Quatevik.txt_voice.Text = Init.Voice
                SetSound("On")
            End If
            My.Settings.Save()
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as rb_msg_de_CheckedChanged, for French.
    ''' </summary>
    Private Sub rb_msg_fr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_msg_fr.CheckedChanged
        If FormisLoading Then Exit Sub
        If rb_msg_fr.Checked Then
            My.Settings.Culture = "fr"
            Quatevik.setFlag()
            Quatevik.setLanguage()
            If rb_fr.Enabled = False Then
                Voice = ""
                My.Settings.Voice = ""
                Quatevik.txt_voice.Text = frmTalen.Get_Message("LDO-00038", "", "", "", "", "")
                SetSound("Off")
            Else
                Voice = cmb_fr.Text
                My.Settings.Voice = Init.Voice
                Quatevik.txt_voice.Text = Init.Voice
                SetSound("On")
            End If
            My.Settings.Save()
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as rb_msg_de_CheckedChanged, for Dutch.
    ''' </summary>
    Private Sub rb_msg_nl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_msg_nl.CheckedChanged
        If FormisLoading Then Exit Sub
        If rb_msg_nl.Checked Then
            My.Settings.Culture = "nl"
            Quatevik.setFlag()
            Quatevik.setLanguage()
            If rb_nl.Enabled = False Then
                Voice = ""
                My.Settings.Voice = ""
                Quatevik.txt_voice.Text = frmTalen.Get_Message("LDO-00038", "", "", "", "", "")
                SetSound("Off")
            Else
                Voice = cmb_nl.Text
                My.Settings.Voice = Init.Voice
                Quatevik.txt_voice.Text = Init.Voice
                SetSound("On")
            End If
            My.Settings.Save()
        End If
    End Sub
    ''' <summary>
    ''' Fires on every scroll step, so the volume is saved on each movement rather than when the
    ''' dialog closes.
    ''' </summary>
    Private Sub Volume_bar_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles Volume_bar.Scroll
        My.Settings.Volume = Volume_bar.Value
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Like the volume bar, this saves the rate on every scroll step.
    ''' </summary>
    Private Sub rate_bar_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles rate_bar.Scroll
        My.Settings.Rate = rate_bar.Value
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Plays message LDO-00000 as a test even when the speech box on the Quatevik form is
    ''' unchecked, by checking it just for the call.
    ''' </summary>
    Private Sub btn_test_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_test.Click
        Dim temp_speech As Boolean
        temp_speech = Quatevik.chk_speech.Checked
        If temp_speech = False Then Quatevik.chk_speech.Checked = True
        frmTalen.Show_Message("LDO-00000", "", "", "", "", "")
        ' Puts the user's earlier speech setting back after the test message.
        Quatevik.chk_speech.Checked = temp_speech
    End Sub
    ''' <summary>
    ''' The picture acts as a larger click target for rb_off.
    ''' </summary>
    Private Sub pb_off_switch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pb_off_switch.Click
        rb_off.Checked = True
    End Sub
    ''' <summary>
    ''' Not guarded by FormisLoading, so it also runs when Load checks rb_off.
    ''' </summary>
    Private Sub rb_off_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_off.CheckedChanged
        If rb_off.Checked = True Then
            Voice = ""
            My.Settings.Voice = ""
            grp_controls.Enabled = False
            My.Settings.Voice = ""
            Quatevik.txt_voice.Text = frmTalen.Get_Message("LDO-00039", "", "", "", "", "")
            Quatevik.btn_test.Enabled = False
            Quatevik.chk_speech.Checked = False
            ' The flag and VoiceDisabled = 1 record that the user switched speech off, as opposed
            ' to no voice being installed.
            Init.UserDisabledAvailableVoice = True
            My.Settings.VoiceDisabled = 1
        Else
            My.Settings.VoiceDisabled = 0
            Init.UserDisabledAvailableVoice = False
        End If
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Linear search of Init.Talen for an exact Voice match; it returns False for an empty list, or
    ''' for placeholder text, which matches no record. The parameter hides the Voice member inside
    ''' this function.
    ''' </summary>
    Private Function IsValidVoice(ByVal Voice As String) As Boolean
        Dim Retval As Boolean = False
        For Each Taal As Init.TaalRecord In Init.Talen
            If Taal.Voice = Voice Then
                Retval = True
                Exit For
            End If
        Next
        Return Retval
    End Function
End Class
End Namespace
