Imports Quatevik

''' <summary>
''' The rules the game's moves rest on.
''' </summary>
Public Class RuleTests

    ''' <summary>
    ''' The counter is set one below Init.MaxTriesForSix, so the very next click on the die is the
    ''' last allowed try without a pawn in play. The test expects the history to record a six and
    ''' the first red pawn to stand on field c32.
    ''' </summary>
    <Fact>
    Sub AfterMaxTriesWithoutAPawnInPlayTheDieGivesASix()
        Ui.Run(Sub()
                   Dim board = NewGame(0, 0)
                   Playing(board, "Red")
                   Init.TriesforSixCounter = Init.MaxTriesForSix - 1
                   Raise(board.pb_dice, "OnClick", EventArgs.Empty)
                   ' The throw is only checked after WaitForTheDie, so the history and the pawn's
                   ' place are read once the die has settled.
                   WaitForTheDie(board)
                   Assert.Contains(frmTalen.Get_Message("LDO-00006", "Ann", "6"), History(board))
                   Assert.Equal("c32", Location("Red0"))
               End Sub)
    End Sub

    ''' <summary>
    ''' From c29, only a throw of 4 is accepted, and it reports red_home_1 through the ByRef field
    ''' argument; a smaller throw (2) and a larger one (7) are both refused.
    ''' </summary>
    <Fact>
    Sub APawnGoesHomeOnlyWithAnExactThrowOntoAFreeHomeField()
        Ui.Run(Sub()
                   Dim board = NewGame(0, 0)
                   Place(board, "Red0", "c29")
                   Dim field As PictureBox = Nothing
                   Assert.True(CanBringPawnHome("Red", 29, 4, field))
                   Assert.Same(board.red_home_1, field)
                   Assert.False(CanBringPawnHome("Red", 29, 2, field))
                   Assert.False(CanBringPawnHome("Red", 29, 7, field))
                   ' Once red_home_1 is taken, the same throw of 4 is refused, so a home field
                   ' must be free as well as reached exactly.
                   Place(board, "Red1", "red_home_1")
                   Assert.False(CanBringPawnHome("Red", 29, 4, field))
                   ' From home field 1, a throw of 2 moves on to red_home_3, while a throw of 3 is
                   ' answered with an empty string.
                   Assert.Equal("red_home_3", NewHomePosition("Red", 2, PawnIndex("Red1")))
                   Assert.Equal("", NewHomePosition("Red", 3, PawnIndex("Red1")))

                   ' With a second pawn on c31 and a throw of 5, exactly one pawn is marked, and
                   ' it is the pawn on c29.
                   Place(board, "Red2", "c31")
                   Assert.Equal(1, MarkMoveAblePawns("Red", 5))
                   Assert.True(Init.Pawns(PawnIndex("Red0")).CanMoveThisGo)
               End Sub)
    End Sub

    <Fact>
    Sub TheComputerMovesItsOnlyMovablePawn()
        Ui.Run(Sub()
                   Dim board = NewGame(0, 1)
                   ' Two blue pawns, on c1 and c8, with a throw of 5 leave exactly one movable
                   ' pawn.
                   Place(board, "Blue0", "c1")
                   Place(board, "Blue1", "c8")
                   Assert.Equal(1, MarkMoveAblePawns("Blue", 5))
                   ' CurrentPlayer must point at blue's entry in PlayerSequence before
                   ' ComputerSelectPawn runs; the expected choice is the pawn on c8.
                   Init.CurrentPlayer = Array.FindIndex(Init.PlayerSequence, Function(p) p.MyColor = "Blue")
                   Assert.Equal(PawnIndex("Blue1"), ComputerSelectPawn(1))
               End Sub)
    End Sub

    <Fact>
    Sub AllFourHomeWinsAndEndsTheGameOfTwo()
        Ui.Run(Sub()
                   Dim board = NewGame(0, 0)
                   Playing(board, "Red")
                   ' Three red pawns already fill home fields 1 to 3. A throw of 2 from c30 brings
                   ' the last pawn to red_home_0, and the chosen pawn is answered as Red0.
                   Place(board, "Red1", "red_home_1")
                   Place(board, "Red2", "red_home_2")
                   Place(board, "Red3", "red_home_3")
                   Place(board, "Red0", "c30")
                   Using PickWhenAsked(board, Sub(tag)
                                              End Sub, "Red0")
                       Roll(board, 2)
                   End Using
                   Assert.Equal("red_home_0", Location("Red0"))
                   Assert.Contains(frmTalen.Get_Message("LDO-00032", "Ann"), History(board))
                   ' The game-end message must be the first item of the history list, not merely
                   ' present somewhere in it.
                   Assert.Equal(frmTalen.Get_Message("LDO-00036"), board.lst_history.Items(0))
                   ' In this two-player game, one finished player is enough for
                   ' AllPlayersFinisished, and the stage falls back to Idle with an empty die
                   ' instruction.
                   Assert.True(Init.AllPlayersFinisished)
                   Assert.Equal("Idle", Init.GameStage)
                   Assert.Equal("", board.txt_dice_instruction.Text)
               End Sub)
    End Sub

    <Fact>
    Sub AThrowWithoutASixPassesOverAFinishedPlayer()
        Ui.Run(Sub()
                   Dim board = NewGame(0, 0)
                   Playing(board, "Red")
                   Dim red = Init.CurrentPlayer
                   ' With two players, the indices are 0 and 1, so 1 - red is always the other
                   ' player.
                   Init.PlayerSequence(1 - red).HasFinished = True
                   Roll(board, 3)
                   ' After a throw of 3, the turn stays with red because the only other player has
                   ' finished.
                   Assert.Equal(red, Init.CurrentPlayer)
               End Sub)
    End Sub

    <Fact>
    Sub ASixGivesAnotherThrowAndFinishedPlayersAreSkipped()
        Ui.Run(Sub()
                   Dim board = NewGame(0, 0)
                   Playing(board, "Red")
                   Dim red = Init.CurrentPlayer
                   ' A 6 keeps the current player, while a 3 hands over to the other one until
                   ' that player has finished.
                   Assert.Equal(red, NextPlayer(6))
                   Assert.Equal(1 - red, NextPlayer(3))
                   Init.PlayerSequence(1 - red).HasFinished = True
                   Assert.Equal(red, NextPlayer(3))
                   Init.PlayerSequence(red).HasFinished = True
                   ' With both players finished, NextPlayer is expected to set
                   ' AllPlayersFinisished even on a 6.
                   NextPlayer(6)
                   Assert.True(Init.AllPlayersFinisished)
               End Sub)
    End Sub

End Class
