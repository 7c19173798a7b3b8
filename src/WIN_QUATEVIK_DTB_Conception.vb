Imports Quatevik.DTB

''' <summary>
''' Window that hosts the schema design layer and closes itself when the layer raises eQuit.
''' </summary>
Public Class WIN_QUATEVIK_DTB_Conception
#Region "Attributes"
    Protected oSch As Quatevik_DTB_Schema

    Protected oLAY_DTB_Conception As LAY_QUATEVIK_DTB_Conception = Nothing
#End Region

#Region "Accessors"

#End Region

#Region "Functions"
    ''' <summary>
    ''' Initialise la window
    ''' </summary>
    ''' <param name="oSchema"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function init(ByRef oSchema As Quatevik_DTB_Schema, ByVal sFilename As String) As Boolean
        'load schema
        If IsNothing(oSchema) Then
            ' With no schema given, the layer gets a new empty one, so it is never handed Nothing.
            Me.oSch = New Quatevik_DTB_Schema
        Else
            Me.oSch = oSchema
        End If

        'set the UI layer
        Me.oLAY_DTB_Conception = New LAY_QUATEVIK_DTB_Conception(Me.oSch, sFilename)
        ' Anchoring on all four sides, with the size copied from the panel, makes the layer follow
        ' the panel when the window is resized.
        Me.oLAY_DTB_Conception.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Me.oLAY_DTB_Conception.Size = Me.PNL_DTB_Conceptor.Size

        'set the quit event handler
        AddHandler Me.oLAY_DTB_Conception.eQuit, AddressOf HANDLER_Quit

        'Add to panel
        Me.PNL_DTB_Conceptor.Controls.Clear()
        ' The panel was cleared just above, so another init call shows only the newest layer.
        Me.PNL_DTB_Conceptor.Controls.Add(Me.oLAY_DTB_Conception)

        Return True
    End Function
#End Region

#Region "Events"
    ''' <summary>
    ''' Si on quite
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub HANDLER_Quit(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
#End Region


    ''' <summary>
    ''' Default constructor
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        init(Nothing, "")

    End Sub

    '''<summary>
    ''' Default constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByRef oSchema As Quatevik_DTB_Schema, Optional ByVal sFilename As String = "")

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        init(oSchema, sFilename)

    End Sub
End Class
