' Drives one page of an installer wizard: a window whose title, texts, button captions, picture
' and default target path come from one section of an INI file, and which records how the user
' left it. The constructor marks the result as cancel, then init reads each key and hands it to
' the matching setter. The Previous, Next and Cancel buttons each set the two result flags and
' close the window. The caller then reads getCancelStatus and getNextStatus to decide where to go.
Imports Quatevik.INI

Partial Public Class WIN_QUATEVIK_UP_Deploy
    ''' <summary>
    ''' Paired with bNext to record the exit: Cancel gives True/False, Next gives False/True and
    ''' Previous gives False/False. It starts as True, so closing the window any other way reads as
    ''' a cancel.
    ''' </summary>
    Protected bCancel As Boolean
    Protected bNext As Boolean

    ''' <summary>
    ''' Each text setter returns False and leaves its control unchanged only when given Nothing; an
    ''' empty string is accepted and shown.
    ''' </summary>
    Public Function setInstallationTitle(sStr As String) As Boolean
        If (IsNothing(sStr)) Then Return False
        LAB_Title.Text = sStr
        Return True
    End Function

    ''' <summary>
    ''' Unlike the text setters, this one also rejects blank or whitespace names. Load then reads
    ''' the image synchronously from the path just set.
    ''' </summary>
    Public Function setPicture(sFileName As String) As Boolean
        If (IsNothing(sFileName)) Then Return False
        If (Trim(sFileName) = "") Then Return False

        IMG_Install.ImageLocation = sFileName
        IMG_Install.Load()
        Return True
    End Function

    Public Function setIcon(sFileName As String) As Boolean
        If (IsNothing(sFileName)) Then Return False
        If (Trim(sFileName) = "") Then Return False
        Return False
    End Function

    Public Function setInstallationText(sStr As String) As Boolean
        If (IsNothing(sStr)) Then Return False
        LAB_Text.Text = sStr
        Return True
    End Function

    Public Function setBTNPathText(sStr As String) As Boolean
        If (IsNothing(sStr)) Then Return False
        BTN_Path.Text = sStr
        Return True
    End Function

    Public Function setPath(sStr As String) As Boolean
        If (IsNothing(sStr)) Then Return False
        SAI_Path.Text = sStr
        Return True
    End Function

    ''' <summary>
    ''' Only the Previous button is affected; Next and Cancel stay enabled.
    ''' </summary>
    Public Function setEnable(bValue As Boolean) As Boolean
        If (IsNothing(bValue)) Then Return False
        BTN_Previous.Enabled = bValue
        Return True
    End Function

    Public Function setPreviousText(sStr As String) As Boolean
        If (IsNothing(sStr)) Then Return False
        BTN_Previous.Text = sStr
        Return True
    End Function

    Public Function setNextText(sStr As String) As Boolean
        If (IsNothing(sStr)) Then Return False
        BTN_Next.Text = sStr
        Return True
    End Function

    Public Function setCancelText(sStr As String) As Boolean
        If (IsNothing(sStr)) Then Return False
        BTN_Cancel.Text = sStr
        Return True
    End Function

    Public Function getInstallationTitle() As String
        Return LAB_Title.Text
    End Function

    Public Function getInstallationText() As String
        Return LAB_Text.Text
    End Function

    Public Function getBTNPathText() As String
        Return BTN_Path.Text
    End Function

    Public Function getPath() As String
        Return SAI_Path.Text
    End Function

    Public Function getEnable() As Boolean
        Return BTN_Previous.Enabled
    End Function

    Public Function getBTNPreviousText() As String
        Return BTN_Previous.Text
    End Function

    Public Function getBTNNextText() As String
        Return BTN_Next.Text
    End Function

    Public Function getBTNCancelText() As String
        Return BTN_Cancel.Text
    End Function

    Public Function getCancelStatus() As Boolean
        Return bCancel
    End Function

    Public Function getNextStatus() As Boolean
        Return bNext
    End Function

    Public Function init(Optional sIniFileName As String = "", Optional sUpSection As String = "UP_Section") As Boolean
        Dim oIni As Quatevik_Ini

        If (IsNothing(sIniFileName)) Then Return False
        ' A blank file name returns False before any read, so the designer values stay in place.
        If (NoSpace(sIniFileName) = "") Then Return False

        oIni = New Quatevik_Ini(sIniFileName)

        ' Each read passes the control's current value as its default, so a missing key keeps what
        ' is already shown.
        Text = oIni.iniRead(sUpSection, "win", Text)
        ' The default here is empty, which setPicture rejects, so without a "pic" key the designer
        ' image remains.
        setPicture(oIni.iniRead(sUpSection, "pic", ""))
        setInstallationTitle(oIni.iniRead(sUpSection, "ins", LAB_Title.Text))
        setInstallationText(oIni.iniRead(sUpSection, "txt", LAB_Text.Text))
        setBTNPathText(oIni.iniRead(sUpSection, "pth", BTN_Path.Text))
        setPath(oIni.iniRead(sUpSection, "def", SAI_Path.Text))
        setPreviousText(oIni.iniRead(sUpSection, "sPre", BTN_Previous.Text))
        setNextText(oIni.iniRead(sUpSection, "nxt", BTN_Next.Text))
        setCancelText(oIni.iniRead(sUpSection, "cnl", BTN_Cancel.Text))

        ' A missing "bPre" gives "True". Boolean.Parse accepts True or False in any case and
        ' throws FormatException on other text.
        setEnable(Boolean.Parse(oIni.iniRead(sUpSection, "bPre", "True")))

        Return True
    End Function

    Protected Function goPrevious() As Boolean
        bCancel = False
        bNext = False
        Close()
        Return True
    End Function

    Protected Function goNext() As Boolean
        ' A blank or whitespace path shows a message and returns focus to the box. The window
        ' stays open and both flags are left as they were.
        If (Trim(SAI_Path.Text) = "") Then
            MsgBox("No Path enter !")
            SAI_Path.Focus()
            Return False
        End If

        bCancel = False
        bNext = True
        Close()

        Return True
    End Function

    Protected Function goCancel() As Boolean
        bCancel = True
        bNext = False

        Close()

        Return True
    End Function

    Protected Function obtainPath() As Boolean
        ' The folder choice is delegated to obtainFolderPath with the path box and a caption; its
        ' result is passed back unchanged.
        Return obtainFolderPath(SAI_Path, "Get the action path")
    End Function

    Private Sub BTN_Path_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Path.Click
        obtainPath()
    End Sub

    Private Sub BTN_Previous_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Previous.Click
        goPrevious()
    End Sub

    Private Sub BTN_Next_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Next.Click
        goNext()
    End Sub

    Private Sub BTN_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Cancel.Click
        goCancel()
    End Sub

    Private Sub New()
        MyBase.New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        Me.bCancel = True
        Me.bNext = False

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
    End Sub

    Public Sub New(sIniFileName As String, sUpSection As String)
        MyBase.New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' These flags are set before init runs, so a failed or partial init still leaves the
        ' result as cancel.
        Me.bCancel = True
        Me.bNext = False

        ' init's return value is ignored, so a blank file name simply leaves the designer
        ' defaults.
        Me.init(sIniFileName, sUpSection)

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
    End Sub
End Class
