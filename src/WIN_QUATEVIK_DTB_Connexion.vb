Imports Quatevik
Imports Quatevik.DTB

''' <summary>
''' Dialog that lists the connections of an ini file. After it closes, getTheSelectedConnection
''' gives the connection loaded by a successful connect, or Nothing if none was loaded.
''' </summary>
Public Class WIN_QUATEVIK_DTB_Connexion
#Region "Attributes"
    ''' <summary>
    ''' Stays Nothing until connect succeeds, so a caller can tell a closed dialog from a chosen
    ''' connection.
    ''' </summary>
    Protected oSelectConnection As Quatevik_DTB_Connexion = Nothing
    Protected sIni As String = ""
    ''' <summary>
    ''' Prefix of the ini section names: a combo value of 2 reads section "connection2".
    ''' </summary>
    Protected sSuffixe As String = "connection"
#End Region

#Region "Accessors"
    ''' <summary>
    ''' return the selected connection
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getTheSelectedConnection() As DTB.Quatevik_DTB_Connexion

        Return oSelectConnection

    End Function
#End Region

#Region "Functions"
    ''' <summary>
    ''' Remplit une combobox avec les connextions trouvées dans ça
    ''' fichier ini
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function fillConnections(ByVal sIniFileName As String, ByRef COMBO_Connections As ComboBox) As Boolean
        Return DTB.Functions.iniConnectionsToCOMBO(sIniFileName, COMBO_Connections, sSuffixe)
    End Function
    ''' <summary>
    ''' Charge une connection
    ''' </summary>
    ''' <param name="nChoice"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getConnection(ByVal sIniFileName As String, Optional ByVal nChoice As Integer = -1) As DTB.Quatevik_DTB_Connexion
        Return DTB.Functions.iniConnectionsGetN(sIniFileName, nChoice, sSuffixe)
    End Function
    ''' <summary>
    ''' Initialise le formulaire avec les données liées 
    ''' à la connection base sur le numero et le 
    ''' fichier ini qui conttient les informations
    ''' </summary>
    ''' <returns>Boolean - True si tout est ok</returns>
    ''' <remarks></remarks>
    Public Function init(ByVal sIniFileName As String, Optional ByVal nChoice As Integer = -1, Optional ByVal sDTBSuffixe As String = "connection") As Boolean
        'get trace of ini
        sIni = sIniFileName
        ' Must be set before fillConnections, which passes sSuffixe on; connectionChanged and
        ' connect also build section names from sIni and sSuffixe later.
        sSuffixe = sDTBSuffixe

        ' When the combo cannot be filled, init stops here and nChoice is never looked at.
        If Not fillConnections(sIniFileName, Me.COMBO_DTB) Then
            Return False
        End If

        If nChoice >= 0 Then
            'select the combo item
            'not actually done
        Else
            'no selection done
        End If

        Return True
    End Function
    ''' <summary>
    ''' Se déclanche lorsque la connection
    ''' change dans COMBO_DTB
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function connectionChanged() As Boolean
        Dim koSelected As KeyValue
        Dim sName As String, sTitle As String = "", sImgUrl As String = ""

        'Get the selected dtb
        'get it's description
        koSelected = Me.COMBO_DTB.SelectedItem
        ' With no item selected, the description and logo keep what they showed before.
        If IsNothing(koSelected) Then Return False

        'get the infos and show them
        'init keyvalue
        sName = INI.Fcts.IniRead(sIni, sSuffixe & koSelected.getValue.ToString, "name", "")

        If sName = "" Then Return False
        ' Missing keys read as "", so a section without "msg" empties the description box.
        sTitle = INI.Fcts.IniRead(sIni, sSuffixe & koSelected.getValue.ToString, "msg", "")
        sImgUrl = INI.Fcts.IniRead(sIni, sSuffixe & koSelected.getValue.ToString, "img", "")

        Me.TXT_Desc_DTB.Text = sTitle
        ' An empty "img" leaves the previous logo on screen; Load reads the path or URL before
        ' returning.
        If sImgUrl <> "" Then
            'image in ini.
            Me.IMG_Logo.ImageLocation = sImgUrl
            Try
                Me.IMG_Logo.Load()
            Catch ex As Exception
                ' An image that cannot be loaded shows no logo.
                Me.IMG_Logo.Image = Nothing
            End Try
        End If

        Return True
    End Function
    ''' <summary>
    ''' Connects the selected connection
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function connect() As Boolean
        Dim koSelected As KeyValue

        koSelected = Me.COMBO_DTB.SelectedItem
        If IsNothing(koSelected) Then Return False

        ' The item value is the connection number, the same one used as the section suffix.
        oSelectConnection = getConnection(sIni, koSelected.getValue)

        ' A connection that fails to load leaves oSelectConnection Nothing, which
        ' getTheSelectedConnection then returns.
        If IsNothing(oSelectConnection) Then Return False

        Return True
    End Function
#End Region

#Region "Events"
    ''' <summary>
    ''' Quand la connection selectionnée est changée
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub COMBO_DTB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COMBO_DTB.SelectedIndexChanged
        'Charge les informations liées à la connection
        connectionChanged()
    End Sub
    ''' <summary>
    ''' Ferme le dialogue
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BTN_Quit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Quit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Se connecte à la dtb
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BTN_Connection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Connection.Click
        Dim koSelected As KeyValue

        koSelected = Me.COMBO_DTB.SelectedItem

        If Not connect() Then
            MsgBox("Connection got a probleme", MsgBoxStyle.Critical, "Public Class WIN_Quatevik_Connexion, Private Sub BTN_Connection_Click")
        Else
            ' Unchecking the box clears the stored default instead of keeping the previous one.
            If Me.CHK_Mark_As_Default.Checked Then
                ' Only reached after connect succeeded, which already checked that an item is
                ' selected.
                INI.Fcts.IniWrite(sIni, "data", "default_dtb_connection", koSelected.getValue.ToString, Nothing)
            Else
                INI.Fcts.IniWrite(sIni, "data", "default_dtb_connection", "", Nothing)
            End If
            'close the dialog
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Lorsqu'enter est pressé
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub COMBO_DTB_Enter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles COMBO_DTB.KeyUp
        Dim koSelected As KeyValue

        If e.KeyCode = Keys.Enter Then
            koSelected = Me.COMBO_DTB.SelectedItem

            ' Same steps as BTN_Connection_Click, so Enter and the button behave alike; change
            ' both together.
            If Not connect() Then
                MsgBox("Connection got a probleme", MsgBoxStyle.Critical, "Public Class WIN_Quatevik_Connexion, Private Sub BTN_Connection_Click")
            Else
                If Me.CHK_Mark_As_Default.Checked Then
                    INI.Fcts.IniWrite(sIni, "data", "default_dtb_connection", koSelected.getValue.ToString, Nothing)
                Else
                    INI.Fcts.IniWrite(sIni, "data", "default_dtb_connection", "", Nothing)
                End If
                'close the dialog
                Me.Close()
            End If
        End If

    End Sub
#End Region


    ''' <summary>
    ''' Defaut constructor
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    ''' <summary>
    ''' Construteur par defaut
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal sIniFileName As String, Optional ByVal nChoice As Integer = -1, Optional ByVal sDTBSuffixe As String = "connection")

        'init the ui
        InitializeComponent()
        init(sIniFileName, nChoice, sDTBSuffixe)

    End Sub

End Class
