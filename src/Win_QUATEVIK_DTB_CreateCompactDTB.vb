Imports System.Data.SqlServerCe
Imports Quatevik.DTB

''' -----------------------------------------------------------------------------
''' Project		: Quatevik_DTB
''' Class		: WIN_QUATEVIK_DTB_CreateCompactDTB
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Classe servant de gerer la saisie du nom de la DTB a créer ou attacher.
''' </summary>
''' -----------------------------------------------------------------------------
Public Class WIN_QUATEVIK_DTB_CreateCompactDTB

#Region "Variables globales"

    ''' <summary>
    ''' Flag permettant de savoir si cette interface appelle une sauvegarde ou une creation. A TRUE par defaut.
    ''' </summary>
    Protected bModeCreation As Boolean = True

    ''' <summary>
    ''' Objet de connexion à la DTB par defaut
    ''' </summary>
    Protected oConnexion As Quatevik_DTB_Connexion = Nothing

#End Region

#Region "Accesseurs"

    ''' <summary>
    ''' Fonction qui setter la variable globale bModeCreation.
    ''' </summary>
    Public Function setbModeCreation(ByVal bCreation As Boolean) As Boolean
        If IsSomething(bCreation) Then
            bModeCreation = bCreation
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Fonction qui getter la variable globale bModeCreation.
    ''' </summary>
    Public Function getbModeCreation() As Boolean
        Return bModeCreation
    End Function

    ''' <summary>
    ''' Fonction qui permet de creer la DTB lorsque la variable bModeCreation est à TRUE.
    ''' </summary>
    Public Function creationCE() As Boolean

        Dim sPhrase As String = ""
        Dim oSqlCEen As SqlCeEngine = Nothing

        'Maintenant on cree par SQL
        sPhrase = "Data Source='" + NoSpace(SAI_File.Text) + "'; LCID=1033; Password=""" + _
        NoSpace(SAI_Password.Text) + """; Encrypt = TRUE;"

        ' The new file is encrypted with the typed password and a fixed LCID of 1033, and attachCE
        ' then opens it with the same NoSpace-trimmed password and path.
        ' An exception from CreateDatabase is shown here and creationCE returns False, so action
        ' stops before the attach.
        Try
            oSqlCEen = New SqlCeEngine(sPhrase)
            oSqlCEen.CreateDatabase()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Creation Error")
            SAI_File.Focus()
            Return False
        Finally
            If oSqlCEen IsNot Nothing Then
                oSqlCEen.Dispose()
            End If
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Fonction qui permet d'attacher la DTB dont le nom est dans la saisie.
    ''' </summary>
    ''' <remarks>Appelle le constructeur pour créer et attacher à une connexion par defaut</remarks>
    Public Function attachCE() As Boolean

        Try

            oConnexion = New Quatevik_DTB_Connexion("", "", NoSpace(SAI_Password.Text), NoSpace(SAI_File.Text), "sql_server_ce")
            oConnexion.open()

        Catch ex As Exception
            ' Any exception from the constructor or from open ends up here, and its message is
            ' shown. oConnexion is cleared so that getConnexion returns Nothing
            ' after a failed attach.
            oConnexion = Nothing

            MsgBox("Unable to attach the database :" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "Security Error")
            SAI_Password.Focus()
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Fonction qui renvoit l'objet connexion qui a eventuellement ete creer par cette interface.
    ''' </summary>
    Public Function getConnexion() As Quatevik_DTB_Connexion

        ' This is Nothing until attachCE succeeds, so callers should test it after the form
        ' closes.
        Return oConnexion

    End Function

#End Region

#Region "Fonctions de l'interface"

    ''' <summary>
    ''' Fonction qui permet de securiser la saisie du nom de la DTB (au cas où ce serait une attache ou bien qui serait
    ''' deja une creation de la DTB.
    ''' </summary>
    Public Function security() As Boolean

        'Si le champ saisi est vide
        If NoSpace(SAI_File.Text) = "" Then
            MsgBox("Database Name incorrect", MsgBoxStyle.Critical, "Security Error")
            SAI_File.Focus()
            Return False
        End If

        'Si on est en mode creation
        If bModeCreation Then
            'securiser si cette base existe deja
            If System.IO.File.Exists(NoSpace(SAI_File.Text)) Then
                If MsgBox("This database, already exists ! would you re-create it ?", MsgBoxStyle.YesNo, "Security") <> MsgBoxResult.Yes Then
                    Return False
                End If
            End If
        Else
            If Not System.IO.File.Exists(NoSpace(SAI_File.Text)) Then
                MsgBox("Database Name incorrect", MsgBoxStyle.Critical, "Security Error")
                SAI_File.Focus()
                Return False
            End If
        End If

        'Si le Password est vide
        If NoSpace(SAI_Password.Text) = "" Then
            ' An empty password is accepted once the user confirms it, and the database is then
            ' created or opened with an empty password.
            If MsgBox("Password Empty, are you sure to continue ?", MsgBoxStyle.YesNo, "Security") <> MsgBoxResult.Yes Then
                SAI_Password.Focus()
                Return False
            End If
        End If

        ' The existing file is deleted once the user has confirmed, after the password
        ' question above, because CreateDatabase fails if the target file already exists.
        If bModeCreation AndAlso System.IO.File.Exists(NoSpace(SAI_File.Text)) Then
            System.IO.File.Delete(NoSpace(SAI_File.Text))
        End If


        Return True

    End Function

    ''' <summary>
    ''' Fonction qui orchestre les actions qui doivent être executé suivant action() ou security().
    ''' </summary>
    Public Function action() As Boolean

        ' Creation mode creates the file and then attaches to it. Attach mode only attaches, after
        ' security has checked that the file exists.
        If security() Then
            If bModeCreation Then
                'On se charge maintenant de créer la base de données
                If Not creationCE() Then
                    Return False
                End If
            End If

            'On attache la base qui cherche à y attacher n'est creee
            Return attachCE()

        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Procedure qui execute selon l'action appuyé sur le bouton idoine les fonctions du même type.
    ''' </summary>
    Private Sub SAI_File_Enter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SAI_File.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Unlike the password field and the button, a success here leaves the form open.
            action()
        End If
    End Sub

    ''' <summary>
    ''' Procedure qui lance l'ouverture de la boite de dialoque pour choix d'un fichier.
    ''' </summary>
    Private Sub BTN_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_File.Click
        obtainFileName(SAI_File, "Name of the database", ".sdf")
    End Sub

    Private Sub SAI_Password_Enter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SAI_Password.KeyUp
        If e.KeyCode = Keys.Enter Then
            If action() Then
                MyClass.Close()
            End If
        End If
    End Sub

    Private Sub BTN_Create_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Create.Click
        If action() Then
            MyClass.Close()
        End If
    End Sub

#End Region

#Region "Constructeurs"

    ''' <summary>
    ''' Constructeur par defaut inaccessible.
    ''' </summary>
    Private Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Constructeur avec ajustement defaut, par defaut à creation.
    ''' </summary>
    ''' <remarks>Ajuste l'interface</remarks>
    Public Sub New(Optional ByVal bCreation As Boolean = True)

        InitializeComponent()

        'On ajuste les paramètres de l'interface
        Call setbModeCreation(bCreation)

        ' This reads the field instead of bCreation, so the labels follow the value the setter
        ' actually stored.
        If bModeCreation Then
            Me.Text = "Creation of "
            BTN_Create.Text = "Create"
        Else
            Me.Text = "Attach "
            BTN_Create.Text = "Connect"
        End If

        ' For example, creation mode gives "Creation of Compact Database" and attach mode gives
        ' "Attach Compact Database".
        Me.Text = Me.Text + "Compact Database"
    End Sub

#End Region

End Class
