' Holds the board game's shared state as module-level globals, together with the routines that set
' it up. The state covers sixteen pawn records, forty board squares, four home slots per colour,
' colour-to-square lookup tables, and the flags that steer turns and speech. At start-up
' InitSpecialpoints, InitMatrixPos and InitPawnBases fill these tables, DrawBoard paints the
' coloured squares, and InitchkSpeech picks a voice from saved settings or the system culture and
' uses SetSound to switch the speech controls. Resetgame clears home slots and squares, moves
' every pawn picture back onto its base and rebuilds the pawn records. All routines work directly
' on controls of the main Quatevik form.
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Imports System.IO
Imports System.Speech
Imports System.Speech.Synthesis
Imports System.Reflection
Imports System.Globalization
Imports System.Media
Namespace Quatevik
''' <summary>
''' Members of a Module are shared, so other code reaches them both unqualified and as Init.X; both
''' forms appear here for the same fields.
''' </summary>
Module Init

#Region "Type Definitions"
    ''' <summary>
    ''' One available speech language. InitchkSpeech matches Culture against the system culture name
    ''' or the saved two-letter code, and both speech routines compare Voice with the chosen voice
    ''' name.
    ''' </summary>
    Public Structure TaalRecord
        Public Land As String
        Public Culture As String
        Public Voice As String
    End Structure
    ''' <summary>
    ''' One of the four slots in a colour's home lane. InitSpecialpoints numbers Position 1 to 4 for
    ''' array indexes 0 to 3 and ties each slot to its picture box by name. InUseBy holds Nobody
    ''' while the slot is empty.
    ''' </summary>
    Public Structure HomeRecord
        Public Position As Integer
        Public MyPicBoxName As String
        Public InUseBy As String
    End Structure
    ''' <summary>
    ''' Fields declared with Dim inside a Structure are Public, so other code reads and writes them
    ''' directly. Being a value type, a record copied into a local is a separate copy; the routines
    ''' here write through Pawns(i) so that changes land in the array.
    ''' </summary>
    Public Structure PawnRecord 'each pawn has its own record
        Dim MyTag As String ' = Red0, Red1, Blue0, etc.
        Dim MyCurrentLocation As String ' 
        Dim MyBaseLocation As String '
        Dim MyHomeEntryLocation As String ' = c31, c21, etc.
        Dim MyColor As String ' = 'Red, Blue, Green or Black
        Dim MyPicBoxName As String '= naam picturebox waarin de pawn is geladen
        Dim MyAlias As String '= player name
        Dim MyTypeOfPlayer As String 'Human Opponent or ComputerOpponent 
        ''' <summary>
        ''' InitPawnBases starts every pawn at 40, the number of squares in MatrixPos.
        ''' </summary>
        Dim CurrentDistanceFromHome As Integer 'gets updated with every dice roll
        Dim CanMoveThisGo As Boolean 'true=there is a next position to move to; if player has not throw six 1st time, canmovethisigo remains false
    End Structure
    ''' <summary>
    ''' One board square. InitMatrixPos gives it the tag "c" plus its index, so MatrixPos(31).MyTag
    ''' is "c31", the same string used as key or value in HomePoints, StartingPoints and their
    ''' reverse tables.
    ''' </summary>
    Public Structure Veld ' each piece of land or veld has its own record
        Dim MyTag As String ' = 'c0, c1, unique identifier corresponds with array inxMatrixpos - waarde
        Dim InUseBy As String ' = Nobody or Red, Blue, Green Black ==> MatrixPos(inxMatrixPos).MyTag
        ''' <summary>
        ''' InitMatrixPos stores exactly one of "HomeEntryPoint", "StartingPoint" or "Point" here.
        ''' </summary>
        Dim VeldType As String 'point, homepoint en startingpoint
        Dim PawnHandle As String ' stores the TAG of pawn instead of color plus number: 'Red1, Blue0, = MatrixPos(inxMatrixPos).MyTag
    End Structure
    ''' <summary>
    ''' Per-player turn data kept in PlayerSequence; no field of it is set by the routines below.
    ''' </summary>
    Public Structure PlayerSequenceRecord
        Dim MyPlaceInSequence As Integer
        Dim NextInLinePosition As Integer
        Dim FirstDiceThrow As Integer
        Dim MyColor As String
        Dim myAlias As String
        Dim MyTypeOfPlayer As String 'Human Opponent or ComputerOpponent
        Dim HasFinished As Boolean
        Dim EndPosition As Integer
    End Structure
#End Region
#Region "Constant Declarations"
    Public Const HumanOpponent As String = "Human Opponent"
    Public Const ComputerOpponent As String = "Computer Opponent"
    ''' <summary>
    ''' Nobody ("None") is the value InitSpecialpoints, InitMatrixPos, ResetMatrixPos and Resetgame
    ''' write into InUseBy and PawnHandle to mark a home slot or square as empty.
    ''' </summary>
    Public Const Nobody As String = "None"
#End Region
    'variables for game play
    Public ToolTip = New System.Windows.Forms.ToolTip()
    ''' <summary>
    ''' InitPawnBases sets the index order as Red 0 to 3, Blue 4 to 7, Black 8 to 11 and Green 12 to
    ''' 15.
    ''' </summary>
    Public Pawns(15) As PawnRecord  'define matrix of 16 pawns: idx0..15: t/m blue3 and further green/ black
    ''' <summary>
    ''' Index i holds square "c" &amp; i. The 40 squares form a ring in which each colour has a home
    ''' entry square at 1, 11, 21 or 31, followed one step later by its starting square.
    ''' </summary>
    Public Matrixpos(39) As Veld '(idx0..39) define 40 places where the pawns can be 
    ''' <summary>
    ''' Index 0 to 3 of each array maps to Position 1 to 4 and to the picture box named
    ''' colour_home_index.
    ''' </summary>
    Public RedHome(3), BlueHome(3), GreenHome(3), BlackHome(3) As HomeRecord
    Public AanWijzer, Nogo_AanWijzer As System.Windows.Forms.Cursor
    Public DebugLogFile As String
#Region "Game Control Variables"
    ''' <summary>
    ''' Declared without bounds, so it is Nothing until it is sized with ReDim.
    ''' </summary>
    Public PlayerSequence() As PlayerSequenceRecord
    Public CurrentPlayer As Integer
    Public AllPlayersFinisished As Boolean = False
    ''' <summary>
    ''' InitchkSpeech sets this from My.Settings.VoiceDisabled. SetSound reads it to choose between
    ''' the enabled state and the user-disabled state.
    ''' </summary>
    Public UserDisabledAvailableVoice As Boolean = False
    Public MaxTriesForSix As Integer = 5
    Public TriesforSixCounter As Integer = 0
    Public Gegooid As Integer = 0
    Public ShootingPawn As Integer = -1
    Public inxWinnnaar As Integer = -1
    Public ZetMetMuisToegestaan As Boolean = False
    Public DiceClickBeingProcessed As Boolean = False
    Public PlayerNeedsToSelectedaPawn As Boolean = False
    Public PawnSelected As Boolean = True
    Public PawnInxClicked As Integer = -1
    Public PawnIsMoving As Boolean = False
    Public DebugRun As Boolean = False
    ''' <summary>
    ''' Evaluated once, when the module is first used: a "log" folder under the application's
    ''' directory.
    ''' </summary>
    Public LogDir As String = Path.Combine(My.Application.Info.DirectoryPath, "log")
    Public AantalSpelers As Integer = 0
    Public CancelWasPressed As Boolean = False
    ''' <summary>
    ''' Name of the active voice. SetSound overwrites it from txt_voice and InitchkSpeech from
    ''' settings, so the two agree only while the text box holds the voice name.
    ''' </summary>
    Public Voice As String = ""
    Public CompulsoryMove As Boolean = False
    Public GameInSession = False
    Public GameStage As String = "Idle"
#End Region
    ''' <summary>
    ''' Maps colour to starting square; InitSpecialpoints fills it. Declared without As, these
    ''' dictionaries are typed Object, so calls such as .add are late-bound and resolved at run
    ''' time.
    ''' </summary>
    Public StartingPoints = New Dictionary(Of String, String)
    Public HomePoints = New Dictionary(Of String, String)
    Public nlMessages = New Dictionary(Of String, String)
    Public enMessages = New Dictionary(Of String, String)
    Public deMessages = New Dictionary(Of String, String)
    Public esMessages = New Dictionary(Of String, String)
    Public frMessages = New Dictionary(Of String, String)
    Public elMessages = New Dictionary(Of String, String)
    Public AutomaticIfOnlyOneAvailable As Integer = 7
    ''' <summary>
    ''' Reverse lookups from square tag back to colour, filled alongside HomePoints and
    ''' StartingPoints.
    ''' </summary>
    Public MatrixPos2HomePoints = New Dictionary(Of String, String)
    Public MatrixPos2StartingPoints = New Dictionary(Of String, String)
    ''' <summary>
    ''' Voice list read by SetSound and InitchkSpeech. InitchkSpeech treats a Count of zero as no
    ''' voice installed.
    ''' </summary>
    Public Talen() As TaalRecord

#Region "Init Routines"
    ''' <summary>
    ''' Brings the speech check box, speaker icon and test button in line with a requested state.
    ''' "On" enables speech only if txt_voice equals the Voice of some Talen entry and the user has
    ''' not disabled voices. Any other Switch value, not only "Off", takes the off path. Exceptions
    ''' are logged in debug runs and shown in a message box, not rethrown.
    ''' </summary>
    Public Sub SetSound(ByVal Switch As String)
        Try
            ' After InitchkSpeech this text box may hold a Get_Message status text instead of a
            ' voice name, and that text is what lands in Voice here.
            Voice = Quatevik.txt_voice.Text
            Dim VoiceFound As Boolean = False

            ' Exact match against each listed voice name, stopping at the first hit; an empty
            ' Talen leaves VoiceFound False.
            For Each tr As Init.TaalRecord In Init.Talen
                If tr.Voice = Voice Then
                    VoiceFound = True
                    Exit For
                End If
            Next

            If Switch = "On" Then
                'as per user setting in control panel
                If VoiceFound And Not UserDisabledAvailableVoice Then
                    Quatevik.chk_speech.Enabled = True
                    Quatevik.chk_speech.Checked = True
                    Quatevik.pb_speech.Width = 17
                    Quatevik.pb_speech.Image = graphics.pb_sound_on.Image
                    Quatevik.btn_test.Enabled = True
                ElseIf VoiceFound And UserDisabledAvailableVoice Then 'user disabled it()
                    Quatevik.txt_voice.Text = frmTalen.Get_Message("LDO-00039", "", "", "", "", "") 'not activated by user
                    Quatevik.chk_speech.Checked = False
                    Quatevik.chk_speech.Enabled = False
                    Quatevik.pb_speech.Width = 18
                    Quatevik.pb_speech.Image = graphics.pb_sound_off.Image
                    Quatevik.btn_test.Enabled = False
                Else
                    ' No listed voice matched. Speech Disabled is saved at once, so later reads of
                    ' My.Settings.Speech also see speech as off.
                    My.Settings.Speech = Speech.Disabled ' no voice installed on computer
                    My.Settings.Save()
                    Quatevik.chk_speech.Checked = False
                    Quatevik.chk_speech.Enabled = False
                    Quatevik.pb_speech.Width = 18
                    Quatevik.pb_speech.Image = graphics.pb_sound_off.Image
                    Quatevik.btn_test.Enabled = False
                End If

            Else
                ' Off request: the check box stays enabled only when the voice exists, so the user
                ' can switch speech back on; otherwise everything is greyed out.
                If VoiceFound Then
                    Quatevik.chk_speech.Checked = False
                    Quatevik.chk_speech.Enabled = True
                    Quatevik.pb_speech.Width = 18
                    Quatevik.pb_speech.Image = graphics.pb_sound_off.Image
                    Quatevik.btn_test.Enabled = True
                Else
                    Quatevik.chk_speech.Checked = False
                    Quatevik.chk_speech.Enabled = False
                    Quatevik.pb_speech.Width = 19
                    Quatevik.pb_speech.Image = graphics.pb_sound_off.Image
                    Quatevik.btn_test.Enabled = False
                End If
            End If

        Catch err As Exception
            If DebugRun Then
                WriteLog("[SetSound] error: " & err.Message)
            End If
            MsgBox("[SetSound] error: " & err.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Picks the voice and UI language at start-up. A fresh install (no saved voice, no saved
    ''' culture) takes the voice whose culture equals the system culture. A saved culture without a
    ''' voice takes the first voice whose culture contains that code. A saved voice is used as is.
    ''' If none is found, it clears the saved voice and falls back to a culture from the system.
    ''' Finally it loads rate and volume into the options form and, if a voice was found, applies
    ''' the saved on/off setting via SetSound.
    ''' </summary>
    Public Sub InitchkSpeech()
        Try
            ' A saved VoiceDisabled of 0 means voices are allowed; any other value counts as
            ' disabled by the user.
            If My.Settings.VoiceDisabled = 0 Then
                Init.UserDisabledAvailableVoice = False
            Else
                Init.UserDisabledAvailableVoice = True
            End If

            Init.Voice = My.Settings.Voice
            Dim VoiceFound As Boolean = False

            ' Full culture name such as "en-US"; the fallbacks below keep only its first two
            ' letters.
            Dim CurrentCultureName As String = System.Globalization.CultureInfo.CurrentCulture.Name

            ' In VB a Nothing string also compares equal to "", so either test catches an unset
            ' voice.
            If (Init.Voice = "" Or Init.Voice Is Nothing) And My.Settings.Culture = "" Then     'new install, first time.....

                For Each tr As Init.TaalRecord In Init.Talen
                    If tr.Culture = CurrentCultureName Then
                        Init.Voice = tr.Voice
                        My.Settings.Voice = Init.Voice
                        ' Example: system culture "nl-NL" matching a record's Culture "nl-NL"
                        ' saves Culture as "nl", the two-letter form the next branch searches for
                        ' on later starts.
                        My.Settings.Culture = Microsoft.VisualBasic.Left(tr.Culture, 2)
                        Quatevik.txt_voice.Text = Init.Voice
                        VoiceFound = True
                        Exit For
                    End If
                Next

            ElseIf (Init.Voice = "" Or Init.Voice Is Nothing) And My.Settings.Culture <> "" Then

                ' InStr is a substring test, so a saved "de" matches "de-DE". Each record tested
                ' before the match runs the Else branch, switching sound off and showing a
                ' no-voice message. A later match then overrides this by calling SetSound("On").
                For Each tr As Init.TaalRecord In Init.Talen
                    If InStr(tr.Culture, My.Settings.Culture) <> 0 Then
                        Init.Voice = tr.Voice
                        My.Settings.Voice = Init.Voice
                        VoiceFound = True
                        Quatevik.txt_voice.Text = Init.Voice
                        ' SetSound reads txt_voice again, so the text box must hold the voice name
                        ' before this call.
                        SetSound("On")
                        Quatevik.setLanguage()
                        Quatevik.setFlag()
                        Exit For
                    Else
                        SetSound("Off")
                        Quatevik.setLanguage()
                        Quatevik.setFlag()
                        If UserDisabledAvailableVoice Then
                            Quatevik.txt_voice.Text = frmTalen.Get_Message("LDO-00039", "", "", "", "", "")
                        Else
                            Quatevik.txt_voice.Text = frmTalen.Get_Message("LDO-00038", "", "", "", "", "")
                        End If
                    End If
                Next
            Else
                VoiceFound = True 'the user has selected a voice via the control panel
                Quatevik.txt_voice.Text = Init.Voice
                ' Same order as above: the text box is set first so that SetSound finds the voice.
                SetSound("On")
                Quatevik.setLanguage()
                Quatevik.setFlag()
            End If
            '================================================
            If VoiceFound = False Then
                'voice from user settings not found, revert to standard system voice(culture)
                ' No voices are listed at all, so speech stays off and only the language is set.
                If Init.Talen.Count = 0 Then
                    'voice and culture are not found on system, revert to English and disable speech voice
                    If My.Settings.Culture = "" Then My.Settings.Culture = Microsoft.VisualBasic.Left(CurrentCultureName, 2)
                    ' Talen is empty here, so SetSound finds no voice and takes its fully disabled
                    ' path. Culture is filled from the system only when none was saved.
                    SetSound("Off")
                    Quatevik.txt_voice.Text = frmTalen.Get_Message("LDO-00038", "", "", "", "", "")
                    Quatevik.setLanguage() 'reverts to English 
                Else

                    ' Voices exist but none fit. A fresh install keeps the system's two-letter
                    ' code, for example "fr-FR" gives "fr", and clears the saved voice. The next
                    ' start then goes through the culture-only branch above.
                    If My.Settings.Culture = "" Then
                        My.Settings.Culture = Microsoft.VisualBasic.Left(CurrentCultureName, 2)
                        Init.Voice = ""
                        My.Settings.Voice = Init.Voice 'reset to blank
                        My.Settings.Save()
                        Quatevik.txt_voice.Text = frmTalen.Get_Message("LDO-00038", "", "", "", "", "")
                        Quatevik.setLanguage()
                        Quatevik.setFlag()
                        SetSound("Off")
                    Else
                        ' A culture was already saved but no voice matched: the culture is kept,
                        ' the voice is cleared, and the message depends on whether the user
                        ' disabled voices.
                        SetSound("Off")
                        Init.Voice = ""
                        My.Settings.Voice = Init.Voice 'reset to blank
                        My.Settings.Save()
                        Quatevik.setLanguage()
                        Quatevik.setFlag()
                        If UserDisabledAvailableVoice Then
                            Quatevik.txt_voice.Text = frmTalen.Get_Message("LDO-00039", "", "", "", "", "")
                        Else
                            Quatevik.txt_voice.Text = frmTalen.Get_Message("LDO-00038", "", "", "", "", "")
                        End If
                    End If
                End If
            End If

            ' A TrackBar throws if the value lies outside its Minimum to Maximum range; such a
            ' saved value would end up in the Catch below.
            FrmOptions.rate_bar.Value = My.Settings.Rate
            FrmOptions.Volume_bar.Value = My.Settings.Volume

            ' Runs only when a voice was found, so the saved on/off choice can override the On set
            ' earlier. Any other stored value leaves the controls as they are.
            If VoiceFound Then
                Select Case My.Settings.Speech
                    Case Speech.Disabled
                        SetSound("Off")
                    Case Speech.Enabled
                        SetSound("On")
                    Case Else
                        'nothing
                End Select
            End If
        Catch err As Exception
            If DebugRun Then
                WriteLog("[InitchkSpeech] error :" & err.Message)
            End If
            MsgBox("[InitchkSpeech] error :" & err.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Paints each colour's four base squares, four home squares and its starting square with that
    ''' colour's image from the graphics form. The starting squares c32, c2, c22 and c12 match the
    ''' StartingPoints table.
    ''' </summary>
    Public Sub DrawBoard()
        Quatevik.red_base_0.Image = graphics.pb_red.Image
        Quatevik.red_base_1.Image = graphics.pb_red.Image
        Quatevik.red_base_2.Image = graphics.pb_red.Image
        Quatevik.red_base_3.Image = graphics.pb_red.Image
        Quatevik.red_home_0.Image = graphics.pb_red.Image
        Quatevik.red_home_1.Image = graphics.pb_red.Image()
        Quatevik.red_home_2.Image = graphics.pb_red.Image()
        Quatevik.red_home_3.Image = graphics.pb_red.Image
        Quatevik.c32.Image = graphics.pb_red.Image 'home startpoint red
        'blue
        Quatevik.blue_base_0.Image = graphics.pb_blue.Image
        Quatevik.blue_base_1.Image = graphics.pb_blue.Image
        Quatevik.blue_base_2.Image = graphics.pb_blue.Image
        Quatevik.blue_base_3.Image = graphics.pb_blue.Image
        Quatevik.blue_home_0.Image = graphics.pb_blue.Image
        Quatevik.blue_home_1.Image = graphics.pb_blue.Image
        Quatevik.blue_home_2.Image = graphics.pb_blue.Image
        Quatevik.blue_home_3.Image = graphics.pb_blue.Image
        Quatevik.c2.Image = graphics.pb_blue.Image 'home startpoint blue
        'black
        Quatevik.black_base_0.Image = graphics.pb_black.Image
        Quatevik.black_base_1.Image = graphics.pb_black.Image
        Quatevik.black_base_2.Image = graphics.pb_black.Image
        Quatevik.black_base_3.Image = graphics.pb_black.Image
        Quatevik.black_home_0.Image = graphics.pb_black.Image
        Quatevik.black_home_1.Image = graphics.pb_black.Image
        Quatevik.black_home_2.Image = graphics.pb_black.Image
        Quatevik.black_home_3.Image = graphics.pb_black.Image
        Quatevik.c22.Image = graphics.pb_black.Image 'home startpoint black
        'green
        Quatevik.green_base_0.Image = graphics.pb_green.Image
        Quatevik.green_base_1.Image = graphics.pb_green.Image
        Quatevik.green_base_2.Image = graphics.pb_green.Image
        Quatevik.green_base_3.Image = graphics.pb_green.Image
        Quatevik.green_home_0.Image = graphics.pb_green.Image
        Quatevik.green_home_1.Image = graphics.pb_green.Image
        Quatevik.green_home_2.Image = graphics.pb_green.Image
        Quatevik.green_home_3.Image = graphics.pb_green.Image
        Quatevik.c12.Image = graphics.pb_green.Image 'home startpoint green
    End Sub
    ''' <summary>
    ''' Numbers the home slots, names their picture boxes and fills the four colour/square lookup
    ''' tables. Dictionary.Add throws on a key that is already present, so this must run only once
    ''' per session. Resetgame clears the home slots itself without calling this again.
    ''' </summary>
    Public Sub InitSpecialpoints()
        'home
        For i As Integer = 0 To 3
            'red
            RedHome(i).Position = i + 1
            RedHome(i).InUseBy = Nobody
            'blue
            BlueHome(i).Position = i + 1
            BlueHome(i).InUseBy = Nobody
            'green
            GreenHome(i).Position = i + 1
            GreenHome(i).InUseBy = Nobody
            'black
            BlackHome(i).Position = i + 1
            BlackHome(i).InUseBy = Nobody
        Next
        'set names of pictureboxes for all 4 players
        RedHome(0).MyPicBoxName = "red_home_0"
        RedHome(1).MyPicBoxName = "red_home_1"
        RedHome(2).MyPicBoxName = "red_home_2"
        RedHome(3).MyPicBoxName = "red_home_3"
        BlueHome(0).MyPicBoxName = "blue_home_0"
        BlueHome(1).MyPicBoxName = "blue_home_1"
        BlueHome(2).MyPicBoxName = "blue_home_2"
        BlueHome(3).MyPicBoxName = "blue_home_3"
        GreenHome(0).MyPicBoxName = "green_home_0"
        GreenHome(1).MyPicBoxName = "green_home_1"
        GreenHome(2).MyPicBoxName = "green_home_2"
        GreenHome(3).MyPicBoxName = "green_home_3"
        BlackHome(0).MyPicBoxName = "black_home_0"
        BlackHome(1).MyPicBoxName = "black_home_1"
        BlackHome(2).MyPicBoxName = "black_home_2"
        BlackHome(3).MyPicBoxName = "black_home_3"
        'StartingPoints
        StartingPoints.add("Red", "c32")
        StartingPoints.add("Blue", "c2")
        StartingPoints.add("Green", "c12")
        StartingPoints.add("Black", "c22")
        ' add reverse dictionary to convert matrix =>Color
        MatrixPos2StartingPoints.add("c32", "Red")
        MatrixPos2StartingPoints.add("c2", "Blue")
        MatrixPos2StartingPoints.add("c12", "Green")
        MatrixPos2StartingPoints.add("c22", "Black")
        'HomePoints
        HomePoints.add("Red", "c31")
        HomePoints.add("Blue", "c1")
        HomePoints.add("Green", "c11")
        HomePoints.add("Black", "c21")
        'reverse dictionary matrix => Home
        MatrixPos2HomePoints.add("c31", "Red")
        MatrixPos2HomePoints.add("c1", "Blue")
        MatrixPos2HomePoints.add("c11", "Green")
        MatrixPos2HomePoints.add("c21", "Black")
    End Sub


#Region "Initialise board for a new game"
    ''' <summary>
    ''' Builds all 40 squares from scratch. The index cases mirror HomePoints (1, 11, 21, 31) and
    ''' StartingPoints (2, 12, 22, 32), so moving a colour's squares means changing both. Example: i
    ''' = 12 gives tag "c12" with type StartingPoint, the Green start.
    ''' </summary>
    Public Sub InitMatrixPos()
        For i As Integer = 0 To 39
            MatrixPos(i).MyTag = "c" & i.ToString()
            MatrixPos(i).InUseBy = Nobody
            MatrixPos(i).PawnHandle = Nobody
            Select Case i
                Case 1, 11, 21, 31
                    MatrixPos(i).VeldType = "HomeEntryPoint"
                Case 2, 12, 22, 32
                    MatrixPos(i).VeldType = "StartingPoint"
                Case Else
                    MatrixPos(i).VeldType = "Point"
            End Select

        Next
    End Sub

    ''' <summary>
    ''' Clears occupancy only and keeps the tags and square types, so InitMatrixPos must have run
    ''' first.
    ''' </summary>
    Public Sub ResetMatrixPos()
        For i As Integer = 0 To 39
            MatrixPos(i).InUseBy = Nobody
            MatrixPos(i).PawnHandle = Nobody
        Next

    End Sub

    ''' <summary>
    ''' Puts every pawn record back in its base: current and base location both name the base
    ''' picture box, distance is 40 and the pawn cannot move. MyAlias and MyTypeOfPlayer are not
    ''' touched, so player setup survives a reset. MyPicBoxName equals MyTag, the name of the pawn's
    ''' own picture box.
    ''' </summary>
    Public Sub InitPawnBases()
        '---------------------------------------------------------------------------------
        'set position of bases for 4 players RED; alias, type or player and colro is set later
        '---------------------------------------------------------------------------------
        'pawn 0
        Init.Pawns(0).MyTag = "Red0"
        Init.Pawns(0).MyCurrentLocation = "red_base_0"
        Init.Pawns(0).MyBaseLocation = "red_base_0"
        ' Each colour's home entry square here matches its HomePoints entry, for example Red c31.
        Init.Pawns(0).MyHomeEntryLocation = "c31"
        Init.Pawns(0).MyColor = "Red"
        Init.Pawns(0).MyPicBoxName = "Red0"
        Init.Pawns(0).CurrentDistanceFromHome = 40
        Init.Pawns(0).CanMoveThisGo = False
        'pawn 1
        Init.Pawns(1).MyTag = "Red1"
        Init.Pawns(1).MyCurrentLocation = "red_base_1"
        Init.Pawns(1).MyBaseLocation = "red_base_1"
        Init.Pawns(1).MyHomeEntryLocation = "c31"
        Init.Pawns(1).MyColor = "Red"
        Init.Pawns(1).MyPicBoxName = "Red1"
        Init.Pawns(1).CurrentDistanceFromHome = 40
        Init.Pawns(1).CanMoveThisGo = False
        'pawn 2
        Init.Pawns(2).MyTag = "Red2"
        Init.Pawns(2).MyCurrentLocation = "red_base_2"
        Init.Pawns(2).MyBaseLocation = "red_base_2"
        Init.Pawns(2).MyHomeEntryLocation = "c31"
        Init.Pawns(2).MyColor = "Red"
        Init.Pawns(2).MyPicBoxName = "Red2"
        Init.Pawns(2).CurrentDistanceFromHome = 40
        Init.Pawns(2).CanMoveThisGo = False
        'pawn 3
        Init.Pawns(3).MyTag = "Red3"
        Init.Pawns(3).MyCurrentLocation = "red_base_3"
        Init.Pawns(3).MyBaseLocation = "red_base_3"
        Init.Pawns(3).MyHomeEntryLocation = "c31"
        Init.Pawns(3).MyColor = "Red"
        Init.Pawns(3).MyPicBoxName = "Red3"
        Init.Pawns(3).CurrentDistanceFromHome = 40
        Init.Pawns(3).CanMoveThisGo = False
        'BLUE'
        Init.Pawns(4).MyTag = "Blue0"
        Init.Pawns(4).MyCurrentLocation = "blue_base_0"
        Init.Pawns(4).MyBaseLocation = "blue_base_0"
        Init.Pawns(4).MyHomeEntryLocation = "c1"
        Init.Pawns(4).MyColor = "Blue"
        Init.Pawns(4).MyPicBoxName = "Blue0"
        Init.Pawns(4).CurrentDistanceFromHome = 40
        Init.Pawns(4).CanMoveThisGo = False
        'pawn 5
        Init.Pawns(5).MyTag = "Blue1"
        Init.Pawns(5).MyCurrentLocation = "blue_base_1"
        Init.Pawns(5).MyBaseLocation = "blue_base_1"
        Init.Pawns(5).MyHomeEntryLocation = "c1"
        Init.Pawns(5).MyColor = "Blue"
        Init.Pawns(5).MyPicBoxName = "Blue1"
        Init.Pawns(5).CurrentDistanceFromHome = 40
        Init.Pawns(5).CanMoveThisGo = False
        'pawn 6
        Init.Pawns(6).MyTag = "Blue2"
        Init.Pawns(6).MyCurrentLocation = "blue_base_2"
        Init.Pawns(6).MyBaseLocation = "blue_base_2"
        Init.Pawns(6).MyHomeEntryLocation = "c1"
        Init.Pawns(6).MyColor = "Blue"
        Init.Pawns(6).MyPicBoxName = "Blue2"
        Init.Pawns(6).CurrentDistanceFromHome = 40
        Init.Pawns(6).CanMoveThisGo = False
        'pawn 7
        Init.Pawns(7).MyTag = "Blue3"
        Init.Pawns(7).MyCurrentLocation = "blue_base_3"
        Init.Pawns(7).MyBaseLocation = "blue_base_3"
        Init.Pawns(7).MyHomeEntryLocation = "c1"
        Init.Pawns(7).MyColor = "Blue"
        Init.Pawns(7).MyPicBoxName = "Blue3"
        Init.Pawns(7).CurrentDistanceFromHome = 40
        Init.Pawns(7).CanMoveThisGo = False
        'black
        'pawn 8
        Init.Pawns(8).MyTag = "Black0"
        Init.Pawns(8).MyCurrentLocation = "black_base_0"
        Init.Pawns(8).MyBaseLocation = "black_base_0"
        Init.Pawns(8).MyHomeEntryLocation = "c21"
        Init.Pawns(8).MyColor = "Black"
        Init.Pawns(8).MyPicBoxName = "Black0"
        Init.Pawns(8).CurrentDistanceFromHome = 40
        Init.Pawns(8).CanMoveThisGo = False
        'pawn 9
        Init.Pawns(9).MyTag = "Black1"
        Init.Pawns(9).MyCurrentLocation = "black_base_1"
        Init.Pawns(9).MyBaseLocation = "black_base_1"
        Init.Pawns(9).MyHomeEntryLocation = "c21"
        Init.Pawns(9).MyColor = "Black"
        Init.Pawns(9).MyPicBoxName = "Black1"
        Init.Pawns(9).CurrentDistanceFromHome = 40
        Init.Pawns(9).CanMoveThisGo = False
        'pawn 10
        Init.Pawns(10).MyTag = "Black2"
        Init.Pawns(10).MyCurrentLocation = "black_base_2"
        Init.Pawns(10).MyBaseLocation = "black_base_2"
        Init.Pawns(10).MyHomeEntryLocation = "c21"
        Init.Pawns(10).MyColor = "Black"
        Init.Pawns(10).MyPicBoxName = "Black2"
        Init.Pawns(10).CurrentDistanceFromHome = 40
        Init.Pawns(10).CanMoveThisGo = False
        'pawn 11
        Init.Pawns(11).MyTag = "Black3"
        Init.Pawns(11).MyCurrentLocation = "black_base_3"
        Init.Pawns(11).MyBaseLocation = "black_base_3"
        Init.Pawns(11).MyHomeEntryLocation = "c21"
        Init.Pawns(11).MyColor = "Black"
        Init.Pawns(11).MyPicBoxName = "Black3"
        Init.Pawns(11).CurrentDistanceFromHome = 40
        Init.Pawns(11).CanMoveThisGo = False
        '
        'Green
        'pawn0
        Init.Pawns(12).MyTag = "Green0"
        Init.Pawns(12).MyCurrentLocation = "green_base_0"
        Init.Pawns(12).MyBaseLocation = "green_base_0"
        Init.Pawns(12).MyHomeEntryLocation = "c11"
        Init.Pawns(12).MyColor = "Green"
        Init.Pawns(12).MyPicBoxName = "Green0"
        Init.Pawns(12).CurrentDistanceFromHome = 40
        Init.Pawns(12).CanMoveThisGo = False
        'Pawn 1
        Init.Pawns(13).MyTag = "Green1"
        Init.Pawns(13).MyCurrentLocation = "green_base_1"
        Init.Pawns(13).MyBaseLocation = "green_base_1"
        Init.Pawns(13).MyHomeEntryLocation = "c11"
        Init.Pawns(13).MyColor = "Green"
        Init.Pawns(13).MyPicBoxName = "Green1"
        Init.Pawns(13).CurrentDistanceFromHome = 40
        Init.Pawns(13).CanMoveThisGo = False
        'pawn 2
        Init.Pawns(14).MyTag = "Green2"
        Init.Pawns(14).MyCurrentLocation = "green_base_2"
        Init.Pawns(14).MyBaseLocation = "green_base_2"
        Init.Pawns(14).MyHomeEntryLocation = "c11"
        Init.Pawns(14).MyColor = "Green"
        Init.Pawns(14).MyPicBoxName = "Green2"
        Init.Pawns(14).CurrentDistanceFromHome = 40
        Init.Pawns(14).CanMoveThisGo = False
        'Pawn 3
        Init.Pawns(15).MyTag = "Green3"
        Init.Pawns(15).MyCurrentLocation = "green_base_3"
        Init.Pawns(15).MyBaseLocation = "green_base_3"
        Init.Pawns(15).MyHomeEntryLocation = "c11"
        Init.Pawns(15).MyColor = "Green"
        Init.Pawns(15).MyPicBoxName = "Green3"
        Init.Pawns(15).CurrentDistanceFromHome = 40
        Init.Pawns(15).CanMoveThisGo = False
        '----------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' The loop bound 15 must follow the size of Pawns.
    ''' </summary>
    Public Sub ResetCanMoveThisGo()
        For k As Integer = 0 To 15
            Init.Pawns(k).CanMoveThisGo = False 'before each move, pawn is set not-moveable
        Next
    End Sub

    ''' <summary>
    ''' Returns the board to its pre-game state without touching player setup, PlayerSequence,
    ''' CurrentPlayer, Gegooid or GameStage. It resets flags and home slots and clears the movable
    ''' flags, then moves each pawn picture box onto its base. Finally it clears the squares and
    ''' rebuilds the pawn records.
    ''' </summary>
    Public Sub Resetgame()
        Init.AllPlayersFinisished = False
        DiceClickBeingProcessed = False
        CompulsoryMove = False
        PawnSelected = True
        PawnIsMoving = False
        'reset home grid
        For j As Integer = 0 To 3                   'reset home grid
            RedHome(j).InUseBy = Nobody
            BlueHome(j).InUseBy = Nobody
            GreenHome(j).InUseBy = Nobody
            BlackHome(j).InUseBy = Nobody
        Next

        '  reset pawns can move
        ResetCanMoveThisGo()

        'reset all pawns to base at x,y
        Quatevik.Red0.Location = New Point(Quatevik.red_base_0.Location)
        ' BringToFront keeps the pawn drawn above the base picture box it now overlaps.
        Quatevik.Red0.BringToFront()
        Quatevik.Red1.Location = New Point(Quatevik.red_base_1.Location)
        Quatevik.Red1.BringToFront()
        Quatevik.Red2.Location = New Point(Quatevik.red_base_2.Location)
        Quatevik.Red2.BringToFront()
        Quatevik.Red3.Location = New Point(Quatevik.red_base_3.Location)
        Quatevik.Red3.BringToFront()
        Quatevik.Blue0.Location = New Point(Quatevik.blue_base_0.Location)
        Quatevik.Blue0.BringToFront()
        Quatevik.Blue1.Location = New Point(Quatevik.blue_base_1.Location)
        Quatevik.Blue1.BringToFront()
        Quatevik.Blue2.Location = New Point(Quatevik.blue_base_2.Location)
        Quatevik.Blue2.BringToFront()
        Quatevik.Blue3.Location = New Point(Quatevik.blue_base_3.Location)
        Quatevik.Blue3.BringToFront()
        Quatevik.Green0.Location = New Point(Quatevik.green_base_0.Location)
        Quatevik.Green0.BringToFront()
        Quatevik.Green1.Location = New Point(Quatevik.green_base_1.Location)
        Quatevik.Green1.BringToFront()
        Quatevik.Green2.Location = New Point(Quatevik.green_base_2.Location)
        Quatevik.Green2.BringToFront()
        Quatevik.Green3.Location = New Point(Quatevik.green_base_3.Location)
        Quatevik.Green3.BringToFront()
        Quatevik.Black0.Location = New Point(Quatevik.black_base_0.Location)
        Quatevik.Black0.BringToFront()
        Quatevik.Black1.Location = New Point(Quatevik.black_base_1.Location)
        Quatevik.Black1.BringToFront()
        Quatevik.Black2.Location = New Point(Quatevik.black_base_2.Location)
        Quatevik.Black2.BringToFront()
        Quatevik.Black3.Location = New Point(Quatevik.black_base_3.Location)
        Quatevik.Black3.BringToFront()
        ' Reset MatrixPos to initial states
        ResetMatrixPos()
        'and reset pawn bases' = initial state 
        '-- reset pawns can move
        InitPawnBases()

    End Sub

#End Region

#End Region

End Module
End Namespace
