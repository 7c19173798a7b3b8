Imports System.Xml

Public Class LAY_XML_Analyzer_Attribut

    ' ------ VARIABLES SYSTEME ------
    Protected xmlDocument As XmlDocument = Nothing
    Protected sAttributName As String = ""
    Protected sElementPath As String = ""

    ' Déclaration de l'événement
    Public Event eDelete As Quatevik.EVENTS.events.QUATEVIK_EVENT_DELETE

    ' ------ FONCTIONS UTILISATEURS ------

    ''' <summary>
    ''' initialisation du contrôle
    ''' </summary>
    ''' <param name="xmlDoc">Le document XML</param>
    ''' <param name="sPath">Le chemin de l'élément parent pour l'attribut.</param>
    ''' <param name="sName">Le nom de l'attribut.</param>
    Public Function init(ByRef xmlDoc As XmlDocument, ByVal sPath As String, ByVal sName As String) As Boolean
        ' Without a document, the name and path are cleared, so plots shows "..." and save returns
        ' False.
        If IsNothing(xmlDoc) Then
            Me.xmlDocument = Nothing
            Me.sAttributName = ""
            Me.sElementPath = ""
            init = False
        Else
            Me.xmlDocument = xmlDoc
            Me.sAttributName = sName
            Me.sElementPath = sPath
            ' init returns whatever plots returns.
            init = Me.plots()
        End If
    End Function

    ''' <summary>
    ''' Affiche le contenu de l'attribut.
    ''' </summary>
    Public Function plots() As Boolean
        If IsNothing(Me.xmlDocument) Then
            Quatevik_Tools.LABMsg(Me.LAB_Name, "...")
            Me.SAI_Value.Text = ""
            plots = False
        Else
            ' The label shows "Loading ..." until the read returns, then shows the attribute name.
            Quatevik_Tools.LABMsg(Me.LAB_Name, "Loading ...")
            Me.SAI_Value.Text = Quatevik_Tools.XML_Read_Attribut(Me.xmlDocument, Me.sElementPath, Me.sAttributName, "")
            Quatevik_Tools.LABMsg(Me.LAB_Name, Me.sAttributName)
            plots = True
        End If
    End Function

    ''' <summary>
    ''' Enregistre l'attribut dans le fichier XML.
    ''' </summary>
    Public Function save() As Boolean
        If IsNothing(Me.xmlDocument) Then
            Return False
        Else
            ' Edits stay only in the text box until save is called.
            Return Quatevik_Tools.XML_Write_Attribut(Me.xmlDocument, Me.sElementPath, Me.sAttributName, Quatevik_Tools.NoSpace(Me.SAI_Value.Text))
        End If
    End Function

    ''' <summary>
    ''' Renvoie le nom de l'attribut.
    ''' </summary>
    Public Function getsAttributName() As String
        getsAttributName = Me.sAttributName
    End Function

    ' ------ EVENEMENT UTILISATEURS ------

    Private Sub BTN_Del_Click(sender As Object, e As EventArgs) Handles BTN_Del.Click
        ' The control removes nothing itself; the eDelete handlers must delete the attribute and
        ' this control.
        RaiseEvent eDelete(Me, New EventArgs())
    End Sub

    Private Sub SAI_Value_CTRL_Z(sender As Object, e As KeyEventArgs) Handles SAI_Value.KeyUp
        ' Modifiers must equal Control exactly, so Ctrl+Shift+Z or Ctrl+Alt+Z does not reload.
        If e.Modifiers = Keys.Control Then
            If e.KeyCode = Keys.Z Then
                ' Reloading replaces any unsaved edit with the stored value.
                Me.plots()
            End If
        End If
    End Sub

    Private Sub OPT_Reset_Click(sender As Object, e As EventArgs) Handles OPT_Reset.Click
        Me.plots()
    End Sub

    ' ------ CONSTRUCTEUR / DESTRUCTEUR ------

    Private Sub New()
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.init(Nothing, "", "")
    End Sub

    Public Sub New(ByRef xmlDoc As XmlDocument, ByVal sPath As String, ByVal sName As String)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.init(xmlDoc, sPath, sName)
    End Sub

End Class
