Namespace Quatevik
''' <summary>
''' Values of My.Settings.Speech.
''' </summary>
Public Enum Speech
    Disabled = 0
    Enabled = 1
End Enum

''' <summary>
''' The debug log, NVL and the board rules the form calls. The track runs from c0 to c39 and a pawn
''' moves up the numbers, from c39 on to c0. A pawn that passes its colour's home entry point goes
''' into its four home fields, which it can only reach with an exact throw.
''' </summary>
Public Module QuatevikMod

    Public Sub WriteLog(ByVal Txt As String)
        IO.Directory.CreateDirectory(LogDir)
        IO.File.AppendAllText(DebugLogFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & Txt & vbCrLf)
    End Sub

    ''' <summary>
    ''' DefaultValue when Value is empty.
    ''' </summary>
    Public Function NVL(ByVal Value As String, ByVal DefaultValue As String) As String
        If String.IsNullOrEmpty(Value) Then Return DefaultValue
        Return Value
    End Function

    ''' <summary>
    ''' Index in Matrixpos of a track field ("c17" gives 17), or -1 for a base or home field.
    ''' </summary>
    Public Function MatrixPos4KwadrantMember(ByVal Tag As String) As Integer
        Return Array.FindIndex(Matrixpos, Function(v) v.MyTag = Tag)
    End Function

    ''' <summary>
    ''' Index in Pawns of the pawn with this tag ("Black1" gives 9), or -1.
    ''' </summary>
    Public Function PawnIndex(ByVal Tag As String) As Integer
        Return Array.FindIndex(Pawns, Function(p) p.MyTag = Tag)
    End Function

    Public Function AantalInBase(ByVal Kleur As String) As Integer
        Return Pawns.Count(Function(p) p.MyColor = Kleur AndAlso p.MyCurrentLocation = p.MyBaseLocation)
    End Function

    Public Function AantalInVeld(ByVal Kleur As String) As Integer
        Return Pawns.Count(Function(p) p.MyColor = Kleur AndAlso MatrixPos4KwadrantMember(p.MyCurrentLocation) <> -1)
    End Function

    Public Function AantalInHome(ByVal Kleur As String) As Integer
        Return Pawns.Count(Function(p) p.MyColor = Kleur AndAlso HomeIndex(Kleur, p.MyCurrentLocation) <> -1)
    End Function

    ''' <summary>
    ''' Pawns of the current player on the track.
    ''' </summary>
    Public Function TotaalInVeld() As Integer
        Return AantalInVeld(PlayerSequence(CurrentPlayer).MyColor)
    End Function

    ''' <summary>
    ''' The field Oog places on from track field Pos, e.g. (37, 5) gives "c2".
    ''' </summary>
    Public Function MatrixNumberNextPosition(ByVal Pos As Integer, ByVal Oog As Integer) As String
        Return Matrixpos((Pos + Oog) Mod 40).MyTag
    End Function

    ''' <summary>
    ''' True when a throw of Oog from track field Pos ends exactly on a free home field of Kleur;
    ''' Bestemming is then that field.
    ''' </summary>
    Public Function CanBringPawnHome(ByVal Kleur As String, ByVal Pos As Integer, ByVal Oog As Integer, ByRef Bestemming As PictureBox) As Boolean
        Dim Vak As Integer = Oog - StepsToEntry(Kleur, Pos) - 1
        If Vak < 0 OrElse Vak > 3 Then Return False
        If HomeOf(Kleur)(Vak).InUseBy <> Nobody Then Return False
        Bestemming = CType(Quatevik.Controls(HomeOf(Kleur)(Vak).MyPicBoxName), PictureBox)
        Return True
    End Function

    ''' <summary>
    ''' The home field a pawn already in its home reaches with Oog, or "" when that is past the
    ''' last home field or taken.
    ''' </summary>
    Public Function NewHomePosition(ByVal Kleur As String, ByVal Oog As Integer, ByVal PawnIdx As Integer) As String
        Dim Vak As Integer = HomeIndex(Kleur, Pawns(PawnIdx).MyCurrentLocation) + Oog
        If Vak > 3 OrElse HomeOf(Kleur)(Vak).InUseBy <> Nobody Then Return ""
        Return HomeOf(Kleur)(Vak).MyPicBoxName
    End Function

    ''' <summary>
    ''' Sets CanMoveThisGo for each pawn of Kleur that has a field to move Oog places to, and
    ''' returns how many have. A pawn in its base has none: it only leaves on a six.
    ''' </summary>
    Public Function MarkMoveAblePawns(ByVal Kleur As String, ByVal Oog As Integer) As Integer
        Dim Aantal As Integer = 0
        ResetCanMoveThisGo()
        For k As Integer = 0 To Pawns.Length - 1
            If Pawns(k).MyColor <> Kleur Then Continue For
            Dim Pos As Integer = MatrixPos4KwadrantMember(Pawns(k).MyCurrentLocation)
            If Pos <> -1 Then
                Pawns(k).CanMoveThisGo = Oog <= StepsToEntry(Kleur, Pos) OrElse CanBringPawnHome(Kleur, Pos, Oog, Nothing)
            ElseIf HomeIndex(Kleur, Pawns(k).MyCurrentLocation) <> -1 Then
                Pawns(k).CanMoveThisGo = NewHomePosition(Kleur, Oog, k) <> ""
            End If
            If Pawns(k).CanMoveThisGo Then Aantal += 1
        Next
        Return Aantal
    End Function

    ''' <summary>
    ''' The computer player picks one of its Aantal movable pawns at random.
    ''' </summary>
    Public Function ComputerSelectPawn(ByVal Aantal As Integer) As Integer
        Dim Keuze As Integer = CInt(Int(Rnd() * Aantal))
        For k As Integer = 0 To Pawns.Length - 1
            If Pawns(k).MyColor = PlayerSequence(CurrentPlayer).MyColor AndAlso Pawns(k).CanMoveThisGo Then
                If Keuze = 0 Then Return k
                Keuze -= 1
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Puts the pawn on the destination field and books it there: the field it leaves becomes
    ''' free, the new track or home field is in use by the pawn's tag.
    ''' </summary>
    Public Sub MovePawnFromA2B(ByVal Pion As PictureBox, ByVal Bestemming As PictureBox)
        PawnIsMoving = True
        Dim k As Integer = PawnIndex(Pion.Tag)
        Dim Kleur As String = Pawns(k).MyColor
        Dim Oud As Integer = MatrixPos4KwadrantMember(Pawns(k).MyCurrentLocation)
        Dim OudHome As Integer = HomeIndex(Kleur, Pawns(k).MyCurrentLocation)
        If Oud <> -1 AndAlso Matrixpos(Oud).InUseBy = Pawns(k).MyTag Then
            Matrixpos(Oud).InUseBy = Nobody
            Matrixpos(Oud).PawnHandle = Nobody
        ElseIf OudHome <> -1 Then
            HomeOf(Kleur)(OudHome).InUseBy = Nobody
        End If

        Dim Nieuw As Integer = MatrixPos4KwadrantMember(Bestemming.Name)
        Dim NieuwHome As Integer = HomeIndex(Kleur, Bestemming.Name)
        If Nieuw <> -1 Then
            Matrixpos(Nieuw).InUseBy = Pawns(k).MyTag
            Matrixpos(Nieuw).PawnHandle = Pawns(k).MyTag
            Pawns(k).CurrentDistanceFromHome = StepsToEntry(Kleur, Nieuw) + 1
        ElseIf NieuwHome <> -1 Then
            HomeOf(Kleur)(NieuwHome).InUseBy = Pawns(k).MyTag
            Pawns(k).CurrentDistanceFromHome = 0
        Else
            Pawns(k).CurrentDistanceFromHome = 40
        End If
        Pawns(k).MyCurrentLocation = Bestemming.Name
        Pion.Location = Bestemming.Location
        Pion.BringToFront()
        PawnIsMoving = False
    End Sub

    ''' <summary>
    ''' Whether the current player's move ended the game. A player with all four pawns home has
    ''' finished and gets the next end position. The game ends when at most one player is left, or
    ''' when the players answer No to going on without the finished ones.
    ''' </summary>
    Public Function doWeHaveaWinner() As Boolean
        Dim Speler As Integer = CurrentPlayer
        If PlayerSequence(Speler).HasFinished OrElse AantalInHome(PlayerSequence(Speler).MyColor) < 4 Then Return False
        PlayerSequence(Speler).HasFinished = True
        PlayerSequence(Speler).EndPosition = PlayerSequence.Count(Function(p) p.HasFinished)
        Dim Naam As String = PlayerSequence(Speler).myAlias
        Dim Plaats As String = PlayerSequence(Speler).EndPosition.ToString
        If Plaats = "1" Then
            frmTalen.Show_Message("LDO-00032", Naam)
        Else
            frmTalen.Show_Message("LDO-00033", Naam, Plaats)
        End If
        If PlayerSequence.Count(Function(p) Not p.HasFinished) <= 1 Then
            AllPlayersFinisished = True
            frmTalen.Show_Message("LDO-00037")
            Return True
        End If
        Dim Vraag As String = If(Plaats = "1", frmTalen.Get_Message("LDO-00034", Naam), frmTalen.Get_Message("LDO-00035", Naam, Plaats))
        Return MsgBox(Vraag, MsgBoxStyle.YesNo + MsgBoxStyle.Question, frmTalen.Get_Message("LDO-00028")) <> MsgBoxResult.Yes
    End Function

    ''' <summary>
    ''' Who throws next: the same player after a six, otherwise the next player in the sequence who
    ''' has not finished. Sets AllPlayersFinisished when nobody is left.
    ''' </summary>
    Public Function NextPlayer(ByVal Oog As Integer) As Integer
        If Oog = 6 AndAlso Not PlayerSequence(CurrentPlayer).HasFinished Then
            frmTalen.Show_Message("LDO-00024", PlayerSequence(CurrentPlayer).myAlias)
            Return CurrentPlayer
        End If
        For i As Integer = 1 To PlayerSequence.Length
            Dim Volgende As Integer = (CurrentPlayer + i) Mod PlayerSequence.Length
            If Not PlayerSequence(Volgende).HasFinished Then Return Volgende
        Next
        AllPlayersFinisished = True
        Return CurrentPlayer
    End Function

    ''' <summary>
    ''' Orders the players by their first throw, highest first; equal throws keep their order.
    ''' </summary>
    Public Sub SortPlaySequence()
        PlayerSequence = PlayerSequence.OrderByDescending(Function(p) p.FirstDiceThrow).ToArray()
        For i As Integer = 0 To PlayerSequence.Length - 1
            PlayerSequence(i).MyPlaceInSequence = i + 1
            PlayerSequence(i).NextInLinePosition = (i + 1) Mod PlayerSequence.Length
        Next
    End Sub

    Private Function StepsToEntry(ByVal Kleur As String, ByVal Pos As Integer) As Integer
        Return (MatrixPos4KwadrantMember(HomePoints(Kleur)) - Pos + 40) Mod 40
    End Function

    Private Function HomeOf(ByVal Kleur As String) As HomeRecord()
        Select Case Kleur
            Case "Red" : Return RedHome
            Case "Blue" : Return BlueHome
            Case "Green" : Return GreenHome
            Case Else : Return BlackHome
        End Select
    End Function

    Private Function HomeIndex(ByVal Kleur As String, ByVal Veld As String) As Integer
        Return Array.FindIndex(HomeOf(Kleur), Function(h) h.MyPicBoxName = Veld)
    End Function

End Module
End Namespace
