Public Class WIN_QUATEVIK_FTP_Connexion

    ' Properties
    Protected oFTP As Quatevik.FTP.QUATEVIK_FTP

    ' Ini file name
    Protected sIni As String = ""

    ' Connection Tag
    Protected sConnectionTag As String = ""

    ' Init
    Public Function init(ByVal sIniFileName As String, ByVal sFTPCoTag As String) As Boolean

        ' check input parameters
        If IsNothing(sIniFileName) = True Then
            Return False
        End If
        If (Trim(sIniFileName) = "") = True Then
            Return False
        End If
        If IsNothing(sFTPCoTag) = True Then
            Return False
        End If
        If (Trim(sFTPCoTag) = "") = True Then
            Return False
        End If

        ' connectionChanged reads both fields, and it runs as soon as the combo selection changes
        ' during the fill.
        sIni = sIniFileName
        sConnectionTag = sFTPCoTag

        ' Fill the combo
        Quatevik.FTP.Functions.iniConnectionsToCOMBO(sIni, COMBO_FTP, sConnectionTag)

        Return True
    End Function

    ' Select Current
    Public Function selectCurrent() As Boolean

        ' SelectedIndex is -1 when nothing is chosen, and that value is passed on unchanged.
        oFTP = Quatevik.FTP.Functions.iniConnectionsGetN(sIni, COMBO_FTP.SelectedIndex, sConnectionTag)

        Return True
    End Function

    ' Get The FTP
    Public Function getTheSelectedFTP() As Quatevik.FTP.QUATEVIK_FTP

        ' This stays Nothing unless Connection or Enter was used, so Quit or closing the window
        ' leaves the caller with Nothing.
        Return oFTP

    End Function

    ' Connection Changed
    Protected Function connectionChanged() As Boolean

        ' Variables
        Dim koSelected As KeyValue
        Dim sName As String = ""
        Dim sDescription As String = ""
        Dim sImage As String = ""

        koSelected = COMBO_FTP.SelectedItem

        If True = IsNothing(koSelected) Then
            Return False
        End If

        ' The section name is the tag followed by the item value, e.g. "ftp_connection" + "2"
        ' gives "ftp_connection2".
        sName = Quatevik.INI.Fcts.IniRead(sIni, sConnectionTag + koSelected.getValue.ToString(), "name", "")

        ' A section without a name counts as missing, so the description and logo shown before are
        ' kept.
        If sName = "" Then
            Return False
        End If

        sDescription = Quatevik.INI.Fcts.IniRead(sIni, sConnectionTag + koSelected.getValue.ToString(), "msg", "")
        sImage = Quatevik.INI.Fcts.IniRead(sIni, sConnectionTag + koSelected.getValue.ToString(), "img", "")

        ' Set the value of the textbox DESC
        TXT_Desc_DTB.Text = sDescription

        ' Set the image
        If sImage <> "" Then
            ' When "img" is empty the previous logo stays visible. Load reads the path at once.
            IMG_Logo.ImageLocation = sImage
            Try
                IMG_Logo.Load()
            Catch ex As Exception
                ' An image that cannot be loaded shows no logo.
                IMG_Logo.Image = Nothing
            End Try
        End If

        Return True
    End Function

    ' ===============================================================================
    ' 
    '                           EVENT
    '
    ' ===============================================================================
    Private Sub COMBO_FTP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COMBO_FTP.SelectedIndexChanged
        connectionChanged()
    End Sub

    ' check button
    Private Sub CHK_Mark_As_Default_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Mark_As_Default.CheckedChanged
        NotDevYet()
    End Sub

    ' ===============================================================================
    ' BTN_Connection_Click
    Private Sub BTN_Connection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Connection.Click
        ' The selection is stored before closing so the caller can read it after the dialog
        ' returns.
        selectCurrent()
        Me.Close()
    End Sub

    ' BTN_Quit
    Private Sub BTN_Quit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Quit.Click
        Me.Close()
    End Sub

    ' ENTER
    Private Sub COMBO_FTP_Enter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles COMBO_FTP.KeyUp
        If e.KeyCode = Keys.Enter Then ' Entr key
            selectCurrent()
            Me.Close()
        End If
    End Sub

    ' ===============================================================================


    ' ===============================================================================
    ' 
    '                           Constructeur
    '
    ' ===============================================================================
    Private Sub New()
        ' Being private, this stops the form from being built without an ini file name.
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ' sIFN = Ini File Name
    ' FTPConnectionTag
    Public Sub New(ByVal sIniFileName As String, Optional ByVal sFTPConnectionTag As String = "ftp_connection")
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        init(sIniFileName, sFTPConnectionTag)

    End Sub

    ' ===============================================================================

End Class
