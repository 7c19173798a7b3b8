Imports Quatevik

''' <summary>
''' The game's jobs, each from the board as its start makes it.
''' </summary>
Public Class PlayTests

    <Fact>
    Sub SetupDecidesTheTurnOrderByTheFirstThrows()
        Ui.Run(Sub()
                   ' Red is Ann, a human, and blue is Bob, the computer, as 0 and 1 are taken by
                   ' Play.NewGame.
                   Dim board = NewGame(0, 1)
                   Assert.Equal("Bepalen Volgorde", Init.GameStage)
                   Assert.Equal({"Ann", "Bob"}, Init.PlayerSequence.Select(Function(p) p.myAlias))
                   ' Only Ann's throw is given; the stage is expected to reach "Spel Loopt" with
                   ' Bob's throw made without further input.
                   Roll(board, 3)
                   Assert.Equal("Spel Loopt", Init.GameStage)
                   ' The sequence is then ordered by first throw, highest first, with >= allowing
                   ' a tie.
                   Assert.True(Init.PlayerSequence(0).FirstDiceThrow >= Init.PlayerSequence(1).FirstDiceThrow)
                   Assert.Equal(3, Init.PlayerSequence.Single(Function(p) p.myAlias = "Ann").FirstDiceThrow)
                   Assert.Equal(Init.ComputerOpponent, Init.PlayerSequence.Single(Function(p) p.myAlias = "Bob").MyTypeOfPlayer)
               End Sub)
    End Sub

    <Fact>
    Sub ClickingTheDieAnimatesItAndPlaysTheThrow()
        Ui.Run(Sub()
                   Dim board = NewGame(0, 0)
                   Playing(board, "Red")
                   ' OnClick is protected, so Play.Raise invokes it by reflection, as a real click
                   ' would.
                   Raise(board.pb_dice, "OnClick", EventArgs.Empty)
                   Assert.Same(Global.My.MyProject.Forms.graphics.dice_gif.Image, board.pb_dice.Image)
                   WaitForTheDie(board)
                   ' The pattern accepts any pip count from 1 to 6, since the throw itself is
                   ' random.
                   Assert.Contains(History(board), Function(h) h Like "Ann threw [1-6]")
                   Assert.False(Init.DiceClickBeingProcessed)
               End Sub)
    End Sub

    <Fact>
    Sub OnlyASixBringsAPawnOutAndTheNextThrowMovesIt()
        Ui.Run(Sub()
                   Dim board = NewGame(0, 0)
                   Playing(board, "Red")
                   Roll(board, 5)
                   Assert.Equal(4, AantalInBase("Red"))
                   Assert.Equal("Bob", Init.PlayerSequence(Init.CurrentPlayer).myAlias)

                   Playing(board, "Red")
                   Place(board, "Blue0", "c32")
                   ' The 6 brings Red0 out on c32 and strikes the blue pawn placed there back to
                   ' blue_base_0; the move becomes compulsory and Ann keeps the turn.
                   Roll(board, 6)
                   Assert.Equal("c32", Location("Red0"))
                   Assert.Equal("blue_base_0", Location("Blue0"))
                   Assert.True(Init.CompulsoryMove)
                   Assert.Equal("Ann", Init.PlayerSequence(Init.CurrentPlayer).myAlias)

                   Roll(board, 4)
                   ' The compulsory move takes Red0 from c32 by 4 to c36, clears the flag and
                   ' passes the turn.
                   Assert.Equal("c36", Location("Red0"))
                   Assert.False(Init.CompulsoryMove)
                   Assert.Equal("Bob", Init.PlayerSequence(Init.CurrentPlayer).myAlias)

                   ' A six on the forced move moves only that pawn, then the same player throws again.
                   Playing(board, "Red")
                   Roll(board, 6)
                   ' Red0 is on c36 and three red pawns are in base; the first 6 brings one out to
                   ' c32, leaving two in base; the second 6 is the forced move from c32 to c38, so
                   ' the base stays at two and Ann throws again.
                   Roll(board, 6)
                   Assert.StartsWith("Red", Init.Matrixpos(38).InUseBy)
                   Assert.Equal(2, AantalInBase("Red"))
                   Assert.False(Init.CompulsoryMove)
                   Assert.Equal("Ann", Init.PlayerSequence(Init.CurrentPlayer).myAlias)
               End Sub)
    End Sub

    <Fact>
    Sub TheChosenPawnMovesAndStrikesThePawnItLandsOn()
        Ui.Run(Sub()
                   Dim board = NewGame(0, 0)
                   Playing(board, "Red")
                   Place(board, "Red0", "c10")
                   Place(board, "Blue1", "c13")
                   Place(board, "Red1", "red_home_2")
                   Place(board, "Red2", "c23")
                   Dim noGo = False, hand = False
                   PickWhenAsked(board, Sub(tag)
                                            ' Cursors are read while each pawn is hovered, before
                                            ' the click on Red0 moves anything; Red1, on a home
                                            ' field, is expected to show the no-go cursor.
                                            If tag = "Red1" Then noGo = board.Cursor Is Init.Nogo_AanWijzer
                                            If tag = "Red0" Then hand = board.Cursor Is Init.AanWijzer AndAlso board.focuskader.Visible AndAlso board.focuskader.Parent Is board.Red0
                                        End Sub, "Red1", "Red0")
                   Roll(board, 3)
                   Assert.True(noGo, "no-go cursor")
                   Assert.True(hand, "hand cursor and frame")
                   ' Red0 goes 10 + 3 = 13 and lands on Blue1, which is struck back to
                   ' blue_base_1.
                   Assert.Equal("c13", Location("Red0"))
                   Assert.Equal("Red0", Init.Matrixpos(13).InUseBy)
                   Assert.Equal("blue_base_1", Location("Blue1"))
                   ' Both the recorded location and the picture box's position are checked, so a
                   ' strike must move the control as well as the data.
                   Assert.Equal(board.blue_base_1.Location, board.Blue1.Location)
                   Assert.Contains(frmTalen.Get_Message("LDO-00015", "Blue1"), History(board))
               End Sub)
    End Sub

    <Fact>
    Sub APawnIsTakenWithThePointerLeftOnIt()
        Ui.Run(Sub()
                   Dim board = NewGame(0, 0)
                   Playing(board, "Red")
                   Place(board, "Red0", "c10")
                   Place(board, "Red1", "c20")
                   Dim framed = False
                   Using PickWhenAsked(board, Sub(tag)
                                                  ' The frame now lies under the pointer: the pawn hears it left.
                                                  Cursor.Position = board.Red0.PointToScreen(New Drawing.Point(20, 20))
                                                  ' The leave event arrives while the real pointer
                                                  ' still lies inside Red0, and the frame is expected
                                                  ' to stay visible.
                                                  Raise(board.Red0, "OnMouseLeave", EventArgs.Empty)
                                                  framed = board.focuskader.Visible
                                                  ' The pointer is moved off the board so it does not
                                                  ' hover over the pawns of later tests.
                                                  Cursor.Position = Drawing.Point.Empty
                                              End Sub, "Red0")
                       Roll(board, 3)
                   End Using
                   Assert.True(framed)
                   Assert.Equal("c13", Location("Red0"))
               End Sub)
    End Sub

    <Fact>
    Sub WithAutoMoveTheOnlyMovablePawnMovesUnasked()
        Ui.Run(Sub()
                   Dim board = NewGame(0, 0)
                   ' 1 turns auto-move on; 7 is the value the options test expects to be saved
                   ' when auto-move is off.
                   Init.AutomaticIfOnlyOneAvailable = 1
                   Playing(board, "Red")
                   Place(board, "Red0", "c10")
                   Dim asked = False
                   Using PickWhenAsked(board, Sub(tag) asked = True, "Red0")
                       Roll(board, 2)
                   End Using
                   ' Auto-move is switched back before the assertions, so a failure does not leave
                   ' it on.
                   Init.AutomaticIfOnlyOneAvailable = 7
                   Assert.False(asked)
                   Assert.Equal("c12", Location("Red0"))
               End Sub)
    End Sub

    <Fact>
    Sub AGameOfComputersRunsToAWinnerAndANewGameCanBeSetUp()
        Ui.Run(Sub()
                   Dim board = NewGame(1, 1)
                   ' Both players are the computer, so NewGame is expected to return only after
                   ' the game has run to its end.
                   Dim winner = Init.PlayerSequence.Single(Function(p) p.EndPosition = 1).myAlias
                   Assert.Equal(frmTalen.Get_Message("LDO-00036"), board.lst_history.Items(0))
                   Assert.Contains(frmTalen.Get_Message("LDO-00032", winner), History(board))
                   Assert.Equal(4, AantalInHome(Init.PlayerSequence.Single(Function(p) p.EndPosition = 1).MyColor))
                   Assert.Equal("Idle", Init.GameStage)

                   ' A second setup puts the board back, with the stage at "Bepalen Volgorde" and
                   ' every red pawn in base.
                   NewGame(0, 0)
                   Assert.Equal("Bepalen Volgorde", Init.GameStage)
                   Assert.Equal(4, AantalInBase("Red"))
               End Sub)
    End Sub

    <Fact>
    Sub TheTestButtonSpeaksWithTheVoiceRateAndVolumeOfOptionsAndClearEmptiesTheHistory()
        Ui.Run(Sub()
                   Dim board = Play.Board()
                   Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "fake-espeak")
                   IO.Directory.CreateDirectory(dir)
                   Dim said = IO.Path.Combine(dir, "said")
                   IO.File.Delete(said)
                   Dim script = IO.Path.Combine(dir, "espeak-ng")
                   ' The script hands --voices to the real espeak-ng, so the voice list stays
                   ' genuine, and appends every other argument list to the record file.
                   IO.File.WriteAllText(script, "#!/bin/sh" & vbLf & "[ ""$1"" = --voices ] && exec /usr/bin/espeak-ng ""$@""" & vbLf & "echo ""$@"" >> " & said & vbLf)
                   Process.Start("chmod", "+x " & script).WaitForExit()
                   Dim path = Environment.GetEnvironmentVariable("PATH")
                   ' The synthesizer starts espeak-ng by its bare name, so putting the script's
                   ' folder first on PATH makes the script run instead; Finally restores PATH.
                   Environment.SetEnvironmentVariable("PATH", dir & ":" & path)
                   Try
                       board.chk_speech.Checked = False
                       Ui.WhenOpen(Of FrmOptions)(Sub(f)
                                                      f.Volume_bar.Value = 40
                                                      ' Setting Value alone raises no Scroll event, so
                                                      ' OnScroll is invoked too, as dragging the thumb
                                                      ' would.
                                                      Raise(f.Volume_bar, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, 40))
                                                      f.rate_bar.Value = 14
                                                      Raise(f.rate_bar, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, 14))
                                                      f.btn_ok.PerformClick()
                                                  End Sub)
                       board.pb_menu.ContextMenu.MenuItems(3).PerformClick()
                       ' The speech switch is off, yet the test button is expected to speak.
                       board.btn_test.PerformClick()
                   Finally
                       Environment.SetEnvironmentVariable("PATH", path)
                   End Try
                   Dim voice = Init.Talen.Single(Function(t) t.Voice = board.txt_voice.Text)
                   ' The rate bar at 14 must reach the synthesizer as rate 4, since 175 + 15 × 4 =
                   ' 235; volume 40 passes as -a 40, and -v carries the voice's culture in lower
                   ' case.
                   Assert.Equal("-s 235 -a 40 -v " & voice.Culture.ToLowerInvariant() & " " & frmTalen.Get_Message("LDO-00000"), IO.File.ReadAllText(said).Trim())
                   Assert.False(board.chk_speech.Checked)
                   Assert.Equal(frmTalen.Get_Message("LDO-00000"), board.lst_history.Items(0))
                   board.btn_clear.PerformClick()
                   Assert.Empty(History(board))
               End Sub)
    End Sub

End Class
