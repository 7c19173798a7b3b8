Imports Quatevik

''' <summary>
''' Every test works on the one board Play.Board shows and on the same saved settings, so each test
''' puts back what it changes.
''' </summary>
Public Class GameStartTests

    <Fact>
    Sub TheBoardOpensWithTheVoicesOfTheSpeechStandIn()
        Ui.Run(Sub()
                   Dim board = Play.Board()
                   ' On first open, Play.Board resets the settings and runs in en-US, so the
                   ' board's voice is expected to be the en-US entry's own.
                   Dim english = Init.Talen.First(Function(t) t.Culture = "en-US")
                   Assert.Equal("en", english.Land)
                   Assert.Equal(english.Voice, board.txt_voice.Text)
                   Assert.True(board.chk_speech.Enabled)
               End Sub)
    End Sub

    <Fact>
    Sub ASavedLanguageWithoutAVoiceTakesThatLanguagesVoiceWithSpeechOn()
        Ui.Run(Sub()
                   Dim board = Play.Board()
                   ' The voice is kept so it can be restored, since the board outlives this test.
                   Dim before = board.txt_voice.Text
                   Global.My.MySettings.Default.Culture = "en"
                   Global.My.MySettings.Default.Voice = ""
                   board.txt_voice.Text = ""
                   Init.InitchkSpeech()
                   ' The saved culture is the short "en", so the first entry whose culture
                   ' contains it, such as "en-US", supplies the voice.
                   Assert.Equal(Init.Talen.First(Function(t) t.Culture.Contains("en")).Voice, board.txt_voice.Text)
                   Assert.True(board.chk_speech.Enabled)
                   Assert.NotEqual(CStr(Speech.Disabled), Global.My.MySettings.Default.Speech)
                   ' Restoring the setting and rerunning InitchkSpeech puts the board's voice back
                   ' for later tests.
                   Global.My.MySettings.Default.Voice = before
                   Init.InitchkSpeech()
               End Sub)
    End Sub

    <Fact>
    Sub SetupWithoutPlayersAsksAndCancelsOnNo()
        Ui.Run(Sub()
                   Dim board = Play.Board()
                   Init.GameInSession = False
                   Dim stayedOpen As Boolean
                   Ui.WhenOpen(Of SetUpGame)(Sub(f)
                                                 ' With no colour checked, the first OK, answered
                                                 ' "Yes", must leave the dialog open and not
                                                 ' cancelled; the second, answered "No", closes it.
                                                 For Each c In {f.chk_red, f.chk_blue, f.chk_green, f.chk_black}
                                                     c.Checked = False
                                                 Next
                                                 Ui.Answer("Yes")
                                                 f.btn_ok.PerformClick()
                                                 stayedOpen = f.Visible AndAlso Not Init.CancelWasPressed
                                                 Ui.Answer("No")
                                                 f.btn_ok.PerformClick()
                                             End Sub)
                   ' Menu item 0 opens the setup dialog, as in Play.NewGame.
                   board.pb_menu.ContextMenu.MenuItems(0).PerformClick()
                   Assert.True(stayedOpen)
                   ' Afterwards the history's top line is message LDO-00001, and the cancel flag
                   ' is clear again.
                   Assert.Equal(frmTalen.Get_Message("LDO-00001"), board.lst_history.Items(0))
                   Assert.False(Init.CancelWasPressed)
               End Sub)
    End Sub

    <Fact>
    Sub OptionsSavesTheAutoMoveChoiceOnOk()
        Ui.Run(Sub()
                   Dim board = Play.Board()
                   ' Toggling the box flips the saved choice: when auto-move is 1 the expected
                   ' saved value is "7", otherwise "1".
                   Dim expected = If(Init.AutomaticIfOnlyOneAvailable = 1, "7", "1")
                   Ui.WhenOpen(Of FrmOptions)(Sub(f)
                                                  f.chk_automove.Checked = Not f.chk_automove.Checked
                                                  f.btn_ok.PerformClick()
                                              End Sub)
                   board.pb_menu.ContextMenu.MenuItems(3).PerformClick()
                   ' Menu item 3 opens the options dialog; Reload rereads the stored settings, so
                   ' the check sees what OK saved rather than the value held in memory.
                   Global.My.MySettings.Default.Reload()
                   Assert.Equal(expected, Global.My.MySettings.Default.AutoMove)
               End Sub)
    End Sub

    <Fact>
    Sub OpeningTheOptionsKeepsADutchPlayersSpeechSwitchedOff()
        Ui.Run(Sub()
                   Dim board = Play.Board()
                   Dim before = board.txt_voice.Text
                   Global.My.MySettings.Default.Culture = "nl"
                   board.txt_voice.Text = "Dutch"
                   board.chk_speech.Checked = False
                   Ui.WhenOpen(Of FrmOptions)(Sub(f) f.btn_cancel.PerformClick())
                   board.pb_menu.ContextMenu.MenuItems(3).PerformClick()
                   ' The switch is read before the culture, voice and switch are put back, so a
                   ' failing assertion still leaves the board as the other tests expect.
                   Dim speech = board.chk_speech.Checked
                   Global.My.MySettings.Default.Culture = "en"
                   board.txt_voice.Text = before
                   board.chk_speech.Checked = True
                   Assert.False(speech)
               End Sub)
    End Sub

    <Fact>
    Sub OptionsSaveTheMessageLanguageAtOnceAsCancelExpects()
        Ui.Run(Sub()
                   Dim board = Play.Board()
                   Dim before = board.txt_voice.Text
                   Dim saved As New List(Of String)
                   ' "en" comes last, so the loop leaves the settings in English for the other
                   ' tests.
                   For Each pick In {"fr", "nl", "en"}
                       Ui.WhenOpen(Of FrmOptions)(Sub(f)
                                                      CType(f.Controls.Find("rb_msg_" & pick, True)(0), RadioButton).Checked = True
                                                      f.btn_cancel.PerformClick()
                                                  End Sub)
                       board.pb_menu.ContextMenu.MenuItems(3).PerformClick()
                       Global.My.MySettings.Default.Reload()
                       ' The culture is read after Cancel and Reload, so each entry shows what the
                       ' choice alone stored.
                       saved.Add(Global.My.MySettings.Default.Culture)
                   Next
                   ' The voice is restored in the game, in the saved settings and on the board,
                   ' since later tests read all three.
                   Init.Voice = before
                   Global.My.MySettings.Default.Voice = before
                   Global.My.MySettings.Default.Save()
                   board.txt_voice.Text = before
                   Assert.Equal({"fr", "nl", "en"}, saved)
               End Sub)
    End Sub

End Class
