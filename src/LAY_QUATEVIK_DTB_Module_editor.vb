Imports Quatevik
Imports Quatevik.DTB

''' <summary>
''' Edits what a module's setters set: its id, name, author, date, comment and import list (one
''' import a line). Nothing reaches the module until viewToObj.
''' </summary>
Partial Public Class LAY_QUATEVIK_DTB_Module_editor

    ''' <summary>
    ''' The module this editor writes to. Only init sets it, and only to a non-null module, so a
    ''' failed init keeps whatever module was there before.
    ''' </summary>
    Protected oModule As Quatevik_DTB_Module = Nothing

    Public Overridable Function init(ByRef oMod As Quatevik_DTB_Module) As Boolean
        If IsNothing(oMod) Then Return False
        Me.oModule = oMod
        Return Me.objToView(oModule)
    End Function
    Public Overridable Function getQuatevik_DTB_Module() As Quatevik_DTB_Module
        Return Me.oModule
    End Function
    ''' <summary>
    ''' Works on the module it is given rather than on oModule, so it can fill the view from any
    ''' module without changing which module is stored.
    ''' </summary>
    Public Function objToView(ByVal oMod As Quatevik_DTB_Module) As Boolean
        If IsNothing(oMod) Then Return False
        SAI_Id.Text = oMod.getId()
        SAI_Name.Text = oMod.getName()
        SAI_Author.Text = oMod.getAuthor()
        SAI_DT.Text = oMod.getDT()
        SAI_Comment.Text = oMod.getComment()
        SAI_Imports.Lines = oMod.getImportList().ToArray()
        Return True
    End Function
    ''' <summary>
    ''' Overwrites every field from the view. The import list is cleared first, so an import removed
    ''' from the text box also leaves the module. Each line passes through NoSpace, and a line for
    ''' which NoSpace gives nothing is skipped.
    ''' </summary>
    Public Function viewToObj(ByVal oMod As Quatevik_DTB_Module) As Boolean
        If IsNothing(oMod) Then Return False
        oMod.setID(Quatevik_Tools.NoSpace(SAI_Id.Text))
        oMod.setName(Quatevik_Tools.NoSpace(SAI_Name.Text))
        oMod.setAuthor(SAI_Author.Text)
        oMod.setDT(SAI_DT.Text)
        oMod.setComment(SAI_Comment.Text)
        oMod.clearImports()
        For Each sImport As String In SAI_Imports.Lines
            If Quatevik_Tools.NoSpace(sImport) <> "" Then oMod.addImport(Quatevik_Tools.NoSpace(sImport))
        Next
        Return True
    End Function

    ''' <summary>
    ''' The result of init is ignored. With a null module the fields keep their designer values and
    ''' getQuatevik_DTB_Module returns Nothing.
    ''' </summary>
    Public Sub New(ByRef oMod As Quatevik_DTB_Module)
        InitializeComponent()
        Me.init(oMod)
    End Sub

End Class
