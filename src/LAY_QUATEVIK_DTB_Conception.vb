Imports Quatevik.DTB

''' <summary>
''' The schema designer: the schema editor (tree of modules and tables, and the editor of the one
''' selected), the file the schema is saved to, Save and Quit. Save first applies what the open
''' module or table editor shows to the schema.
''' </summary>
Public Class LAY_QUATEVIK_DTB_Conception
    Public Event eQuit As Quatevik.EVENTS.events.QUATEVIK_EVENT_EXIT

    Protected oSch As Quatevik_DTB_Schema = Nothing
    Protected sFilename As String = ""
    Protected oLAY_Schema_Editor As LAY_QUATEVIK_DTB_Schema_Editor = Nothing

    Public Function init(ByRef oSchema As Quatevik_DTB_Schema, ByVal sFile As String) As Boolean
        If IsNothing(oSchema) Then Return False
        oSch = oSchema
        sFilename = sFile
        LAB_Filename.Text = sFilename

        oLAY_Schema_Editor = New LAY_QUATEVIK_DTB_Schema_Editor(oSch)
        oLAY_Schema_Editor.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        oLAY_Schema_Editor.Size = PNL_Schema.Size
        PNL_Schema.Controls.Clear()
        PNL_Schema.Controls.Add(oLAY_Schema_Editor)
        Return True
    End Function

    ''' <summary>
    ''' Hands the fields of the open module or table editor (and its column editors) to the schema.
    ''' </summary>
    Public Function apply() As Boolean
        If IsNothing(oLAY_Schema_Editor) Then Return False
        Return oLAY_Schema_Editor.applyEditor()
    End Function

    ''' <summary>
    ''' Applies the open editor and writes the schema to its file; with no file yet, the user is
    ''' asked for one, and cancelling writes nothing.
    ''' </summary>
    Public Function save() As Boolean
        If NoSpace(sFilename) = "" Then
            If Not obtainFileName(sFilename, "Name of the schema", ".xml") Then Return False
            LAB_Filename.Text = sFilename
        End If
        apply()
        Return oSch.save(sFilename)
    End Function

    Private Sub BTN_Save_Click(sender As Object, e As EventArgs) Handles BTN_Save.Click
        save()
    End Sub

    Private Sub BTN_Quit_Click(sender As Object, e As EventArgs) Handles BTN_Quit.Click
        RaiseEvent eQuit(Me, New EventArgs())
    End Sub

    Public Sub New(ByRef oSchema As Quatevik_DTB_Schema, ByVal sFile As String)
        InitializeComponent()
        init(oSchema, sFile)
    End Sub
End Class
