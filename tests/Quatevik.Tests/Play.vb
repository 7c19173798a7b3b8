Imports Quatevik
Imports System.Reflection

''' <summary>
''' Drives the board the way a player does: the Setup dialog from the menu, a throw through the
''' die's result text, and the mouse on a pawn.
''' </summary>
Module Play
    Private Opened As Boolean

    ''' <summary>
    ''' The board as the game's start makes it: its default instance, shown once, on a first run
    ''' in English.
    ''' </summary>
    Function Board() As Global.Quatevik.Quatevik
        If Not Opened Then
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
            Global.My.MySettings.Default.Reset()
            Global.My.MyProject.Forms.Quatevik.Show()
            Application.DoEvents()
            Opened = True
        End If
        Return Global.My.MyProject.Forms.Quatevik
    End Function

    Sub Raise(c As Control, method As String, e As EventArgs)
        c.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>
    ''' A new game of red and blue from the menu's Setup dialog; 0 is a human, 1 the computer.
    ''' </summary>
    Function NewGame(red As Integer, blue As Integer, Optional redAlias As String = "Ann", Optional blueAlias As String = "Bob") As Global.Quatevik.Quatevik
        Dim board = Play.Board()
        board.chk_speech.Checked = False
        Init.GameInSession = False
        Ui.WhenOpen(Of SetUpGame)(Sub(f)
                                      f.chk_red.Checked = True
                                      f.cmb_red_opponent.SelectedIndex = red
                                      f.txt_alias_red.Text = redAlias
                                      f.chk_blue.Checked = True
                                      f.cmb_blue_opponent.SelectedIndex = blue
                                      f.txt_alias_blue.Text = blueAlias
                                      f.chk_green.Checked = False
                                      f.chk_black.Checked = False
                                      f.btn_ok.PerformClick()
                                  End Sub)
        board.pb_menu.ContextMenu.MenuItems(0).PerformClick()
        Return board
    End Function

    ''' <summary>
    ''' The game under way with colour to throw, as after the order has been decided.
    ''' </summary>
    Sub Playing(board As Global.Quatevik.Quatevik, colour As String)
        Init.GameStage = "Spel Loopt"
        Init.GameInSession = True
        Init.CurrentPlayer = Array.FindIndex(Init.PlayerSequence, Function(p) p.MyColor = colour)
        board.txt_dice_instruction.Text = frmTalen.Get_Message("LDO-00005", Init.PlayerSequence(Init.CurrentPlayer).myAlias)
    End Sub

    Sub Place(board As Global.Quatevik.Quatevik, pawn As String, field As String)
        QuatevikMod.MovePawnFromA2B(CType(board.Controls(pawn), PictureBox), CType(board.Controls(field), PictureBox))
    End Sub

    ''' <summary>
    ''' The current player throws pips, as the die's timer hands a throw on.
    ''' </summary>
    Sub Roll(board As Global.Quatevik.Quatevik, pips As Integer)
        board.txt_dice_result.Text = frmTalen.Get_Message("LDO-00014", Init.PlayerSequence(Init.CurrentPlayer).myAlias, pips.ToString())
    End Sub

    ''' <summary>
    ''' When the game asks for a pawn, points at each of the given pawns (telling what the board
    ''' shows for it) and clicks the last.
    ''' </summary>
    Function PickWhenAsked(board As Global.Quatevik.Quatevik, seen As Action(Of String), ParamArray pawns As String()) As IDisposable
        Dim tick As New System.Windows.Forms.Timer With {.Interval = 20}
        AddHandler tick.Tick, Sub()
                                  If Not Init.PlayerNeedsToSelectedaPawn OrElse Init.PawnSelected Then Return
                                  tick.Dispose()
                                  For Each tag In pawns
                                      Dim p = board.Controls(tag)
                                      Raise(p, "OnMouseEnter", EventArgs.Empty)
                                      seen(tag)
                                  Next
                                  Raise(board.Controls(pawns.Last()), "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                              End Sub
        tick.Start()
        Return tick
    End Function

    Sub WaitForTheDie(board As Global.Quatevik.Quatevik)
        Dim until = Now.AddSeconds(5)
        Do While board.Timer.Enabled AndAlso Now < until
            Application.DoEvents()
        Loop
    End Sub

    Function Location(pawn As String) As String
        Return Init.Pawns(QuatevikMod.PawnIndex(pawn)).MyCurrentLocation
    End Function

    Function History(board As Global.Quatevik.Quatevik) As String()
        Return board.lst_history.Items.Cast(Of String)().ToArray()
    End Function
End Module
