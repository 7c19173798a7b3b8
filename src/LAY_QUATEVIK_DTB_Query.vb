Imports System.IO

Public Class LAY_QUATEVIK_DTB_Query
    Protected sFilename As String = ""
    Public Event eList As Quatevik.EVENTS.events.QUATEVIK_EVENT_LIST
    Public Event eQuit As Quatevik.EVENTS.events.QUATEVIK_EVENT_EXIT

    Public Function init(ByRef lst_oConnection As List(Of Quatevik.DTB.Quatevik_DTB_Connexion), Optional ByRef oCo As Quatevik.DTB.Quatevik_DTB_Connexion = Nothing) As Boolean
        ' Check null pointeur
        If (IsNothing(lst_oConnection)) Then
            MsgBox("ERROR, no Connection", MsgBoxStyle.Critical, Me.Name + ", Public Function init")
            Return False
        End If

        ' Set Combo
        COMBO_DTB.DataSource = lst_oConnection
        If (Not IsNothing(oCo)) Then
            ' Without oCo the combo keeps the selection the data binding gives it.
            COMBO_DTB.SelectedItem = oCo
        End If
        Return True

    End Function

    ''' <summary>
    ''' Only the first line that does not start with "--" decides. It is a select only if that line
    ''' starts with SELECT, in any case. Blank text or text that is all comment lines gives False.
    ''' </summary>
    Public Function isSelect() As Boolean
        ' Variables
        Dim INT_LoopCounter As Integer
        Dim INT_LoopMax As Integer
        Dim sQuery As String = ""
        Dim lst_lines As New List(Of String)

        ' Initialisation
        INT_LoopCounter = 0
        INT_LoopMax = 0

        ' get Everything without space.

        ' get words.
        sQuery = NoSpace(TXT_Query.Text)

        If (sQuery = "") Then
            Return False
        End If

        ' Get List word.
        lst_lines = StrToLines(sQuery, True)
        INT_LoopMax = lst_lines.Count()

        ' Browse list.
        While (INT_LoopCounter < INT_LoopMax)

            ' Remove Comments.
            If (lst_lines.Item(INT_LoopCounter).StartsWith("--")) Then
                ' Don't compare this values.
            ElseIf (lst_lines.Item(INT_LoopCounter).StartsWith("SELECT", StringComparison.CurrentCultureIgnoreCase)) Then
                ' return true (this is a select)
                Return True
            Else
                ' Return false (not a select)
                Return False
            End If

            ' increment loop counter.
            INT_LoopCounter += 1

        End While

        ' OHOH ! Da da damm !!! (Return false if all comments ;) )
        Return False

    End Function

    ''' <summary>
    ''' Does nothing and returns False when the query is blank or no connection is selected.
    ''' Otherwise it returns True once the statement has run.
    ''' </summary>
    Public Function executeQuery() As Boolean
        Dim sCode As String = ""
        Dim oDataDase As Quatevik.DTB.Quatevik_DTB_Connexion = Nothing
        Dim iNbLines As Integer = 0

        sCode = NoSpace(TXT_Query.Text)

        If (sCode = "") Then
            Return False
        End If

        oDataDase = COMBO_DTB.SelectedItem
        If (IsNothing(oDataDase)) Then
            Return False
        End If

        ' Clear view
        DGV_Results.Rows.Clear()
        ' Rows and columns are both cleared, so columns from the previous query are not kept for
        ' the new one.
        DGV_Results.Columns.Clear()

        ' Create columns.
        Quatevik.DTB.Functions.CreateColumns(Quatevik.DTB.Functions.ExtractColumns(sCode), DGV_Results)

        ' Check select or update
        If (isSelect() = True) Then
            ' Execute Query with select
            iNbLines = oDataDase.ExecuteToDataGrid(sCode, DGV_Results, PG_Progression)
            ' Shows the grid row count, with the value returned by ExecuteToDataGrid added in
            ' brackets.
            LABMsg(LAB_Info, "Number of result : " + DGV_Results.Rows.Count.ToString() + " [debug code|" + iNbLines.ToString() + "]")
            Return True
        Else
            ' Execute Query.
            iNbLines = oDataDase.update(sCode)

            ' Show results.
            LABMsg(LAB_Info, "Number of transactions : " + iNbLines.ToString())
            Return True
        End If
    End Function

    ''' <summary>
    ''' The stored name and the label change only when the file exists. Line endings become CRLF.
    ''' CRLF is folded to LF first so it is not doubled, e.g. "a\rb\r\nc" becomes "a\r\nb\r\nc".
    ''' </summary>
    Public Function loadFile(ByVal sName As String) As Boolean
        Dim oSteam As StreamReader = Nothing
        Dim sReadText As String = ""

        ' Control
        If (IsNothing(sName)) Then
            Return False
        End If

        If (NoSpace(sName) = "") Then
            Return False
        End If

        ' load file
        If (File.Exists(sName)) Then
            ' db name for save
            Me.sFilename = sName

            ' update label
            LAB_Name.Text = Me.sFilename

            ' load sql file
            oSteam = New StreamReader(Me.sFilename)

            ' set text and repair line endings -> \r\n
            TXT_Query.Text = Replace(Replace(Replace(oSteam.ReadToEnd(), vbCrLf, vbLf), vbCr, vbLf), vbLf, vbCrLf)
            oSteam.Close()

            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' A non-blank argument replaces the stored name. The user is asked only when neither is set,
    ''' and cancelling returns False without writing. The reload after saving refreshes the label
    ''' and the line endings in the box.
    ''' </summary>
    Public Function saveFile(Optional ByVal sName As String = "") As Boolean
        Dim oSW As StreamWriter = Nothing

        ' Check new name
        If (Not (NoSpace(sName) = "")) Then
            ' define new name.
            Me.sFilename = sName
        ElseIf (NoSpace(Me.sFilename) = "") Then
            ' get new name thanks to the user
            If (Not (obtainFileName(Me.sFilename, "Our new query name", ".sql"))) Then
                Return False
            End If
        End If

        ' save.
        oSW = New StreamWriter(Me.sFilename)
        oSW.Write(TXT_Query.Text)
        oSW.Flush()
        oSW.Close()

        ' reload
        Return Me.loadFile(Me.sFilename)
    End Function

    Private Sub BTN_Execute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Execute.Click
        executeQuery()
    End Sub

    ''' <summary>
    ''' F5 and Ctrl+S both run on key release, through separate KeyUp handlers.
    ''' </summary>
    Private Sub TXT_Query_F5(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT_Query.KeyUp
        If (e.KeyCode = System.Windows.Forms.Keys.F5) Then
            executeQuery()
        End If
    End Sub

    Private Sub BTN_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Save.Click
        saveFile()
    End Sub

    Private Sub TXT_Query_CTRLS(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT_Query.KeyUp
        ' Modifiers must equal Control exactly, so Ctrl+Shift+S does not save.
        If ((e.KeyCode = System.Windows.Forms.Keys.S) And (e.Modifiers = System.Windows.Forms.Keys.Control)) Then
            saveFile()
        End If
    End Sub

    Private Sub TXT_Query_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TXT_Query.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Dropped text wins over files. Only the first dropped file is loaded here. The rest go out
    ''' through eList, which is raised only when more than one file was dropped.
    ''' </summary>
    Private Sub TXT_Query_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TXT_Query.DragDrop
        Dim sText As String = ""
        Dim lst_Query As List(Of String) = Nothing
        Dim oEvnt As Quatevik.EVENTS.QuatevikListEventArgs = Nothing

        ' Get Text
        sText = DRAG_GetText(e)

        ' Update or load in new view ?
        If (Not (NoSpace(sText) = "")) Then
            ' sText -> insert in quary
            TXT_Query.Text = sText
        Else
            ' get file names and folder
            lst_Query = DRAG_GetListOfFilenameAndFolders(e)
            ' drop portal ? or one/more *.sql files ?
            If (lst_Query.Count() > 0) Then
                ' Load First file name
                loadFile(lst_Query.Item(0))

                ' Remove Fisrt file name
                lst_Query.RemoveAt(0)

                ' If more files -> load.
                If (lst_Query.Count() > 0) Then
                    ' prepare event arg.
                    oEvnt = New Quatevik.EVENTS.QuatevikListEventArgs()
                    oEvnt.setLst(lst_Query)

                    ' Post event.
                    RaiseEvent eList(Me, oEvnt)
                End If
            End If
        End If

    End Sub
    Private Sub BTN_Quit_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles BTN_Quit.Click
        RaiseEvent eQuit(Me, New EventArgs())
    End Sub

    ''' <summary>
    ''' Callers use the overload that takes the connection list.
    ''' </summary>
    Private Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    Public Sub New(ByRef lst_oConnection As List(Of Quatevik.DTB.Quatevik_DTB_Connexion), Optional ByRef oCo As Quatevik.DTB.Quatevik_DTB_Connexion = Nothing, Optional ByVal sFilename As String = "")
        ' This call is required by the designer.
        InitializeComponent()

        ' A failed init only shows a message, and construction still continues. A blank file name
        ' makes loadFile load nothing.
        init(lst_oConnection, oCo)

        loadFile(sFilename)

    End Sub


End Class
