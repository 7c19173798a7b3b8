' Shared lookup helpers for lists of rows, tables and modules, plus a check and a splitter for
' dotted dependency paths, and a formatter that turns text into a source comment for a chosen
' language. Each getIndexFromLST overload scans its list in order, comparing stored names against
' NoSpace of the searched name. The by-name getters pass that index straight into the by-index
' getters, so the negative status codes from the scan come back as Nothing. The path helpers work
' on the same module.table.row form that Quatevik_DTB_Row.getPath builds.
Option Explicit On
Namespace Quatevik.DTB
    Public Module Globals
#Region "Globals Functions"
        ''' <summary>
        ''' A path is accepted when NoSpace reduces it to "" (no dependency at all) or when the raw
        ''' text contains a dot. So "m.t.id" and "a." pass, while "id" and Nothing fail. Nothing
        ''' checks that the parts exist or that there are exactly three.
        ''' </summary>
        Public Function IsWellFormedDependancy(ByVal sPath As String) As Boolean
            If IsNothing(sPath) Then Return False
            If NoSpace(sPath) = "" Then Return True
            If (sPath.Contains(".")) Then Return True
            Return False
        End Function
        ''' <summary>
        ''' Splits on every dot, so "m.t.id" gives the parts m, t and id in that order before
        ''' arrayToList turns the array into a list; Nothing gives Nothing, not an empty list.
        ''' </summary>
        Public Function GetDependancyParts(ByVal sPath As String) As List(Of String)
            If IsNothing(sPath) Then Return Nothing
            Return arrayToList(Split(sPath, "."))
        End Function
#Region "List Of Generers"
#Region "List Of Rows"
        ''' <summary>
        ''' Returns the first position whose getTrueName exactly equals NoSpace(sName), so
        ''' duplicates resolve to the earliest entry and case must match. Only the searched name
        ''' goes through NoSpace, not the stored names. The status codes are -1 for a Nothing list,
        ''' -2 for a Nothing name and -3 when nothing matches.
        ''' </summary>
        Public Function getIndexFromLST(ByRef lst_oRows As List(Of Quatevik_DTB_Row), ByVal sName As String) As Integer
            Dim i As Integer = 0
            Dim iC As Integer = 0
            If IsNothing(lst_oRows) Then Return -1
            If IsNothing(sName) Then Return -2
            iC = lst_oRows.Count
            While (i < iC)
                If (lst_oRows(i).getTrueName.Equals(NoSpace(sName))) Then Return i
                i = i + 1
            End While
            Return -3
        End Function
        ''' <summary>
        ''' Every bound is checked before indexing, so a negative status code from getIndexFromLST
        ''' or an index at or past Count gives Nothing instead of an exception.
        ''' </summary>
        Public Function getRowsFromLST(ByRef lst_oRows As List(Of Quatevik_DTB_Row), ByVal nIndex As Integer) As Quatevik_DTB_Row
            If IsNothing(nIndex) Then Return Nothing
            If nIndex < 0 Then Return Nothing
            If IsNothing(lst_oRows) Then Return Nothing
            If nIndex >= lst_oRows.Count Then Return Nothing
            Return lst_oRows(nIndex)
        End Function
        ''' <summary>
        ''' For example, a missing name makes the scan return -3, which the nIndex &lt; 0 test in
        ''' the index getter turns into Nothing.
        ''' </summary>
        Public Function getRowsFromLST(ByRef lst_oRows As List(Of Quatevik_DTB_Row), ByVal sName As String) As Quatevik_DTB_Row
            Return getRowsFromLST(lst_oRows, getIndexFromLST(lst_oRows, sName))
        End Function
        ''' <summary>
        ''' Collects getPath of each row in list order; unlike the table and module name lists, a
        ''' Nothing list gives Nothing rather than an empty list.
        ''' </summary>
        Public Function getLstPath(ByRef lst_oRows As List(Of Quatevik_DTB_Row)) As List(Of String)
            Dim i As Integer = 0
            Dim iC As Integer = 0
            Dim lst As New List(Of String)
            If IsNothing(lst_oRows) Then Return Nothing
            iC = lst_oRows.Count
            While (i < iC)
                lst.Add(lst_oRows(i).getPath())
                i = i + 1
            End While
            Return lst
        End Function
#End Region
#Region "List Of Table"
        Public Function getIndexFromLST(ByRef lst_oTable As List(Of Quatevik_DTB_Table), ByVal sName As String) As Integer
            Dim i As Integer = 0
            Dim iC As Integer = 0
            If IsNothing(lst_oTable) Then Return -1
            If IsNothing(sName) Then Return -2
            iC = lst_oTable.Count
            While (i < iC)
                If (lst_oTable(i).getTrueName.Equals(NoSpace(sName))) Then Return i
                i = i + 1
            End While
            Return -3
        End Function
        Public Function getTableFromLST(ByRef lst_oTable As List(Of Quatevik_DTB_Table), ByVal nIndex As Integer) As Quatevik_DTB_Table
            If IsNothing(nIndex) Then Return Nothing
            If nIndex < 0 Then Return Nothing
            If IsNothing(lst_oTable) Then Return Nothing
            If nIndex >= lst_oTable.Count Then Return Nothing
            Return lst_oTable(nIndex)
        End Function
        Public Function getTableFromLST(ByRef lst_oTable As List(Of Quatevik_DTB_Table), ByVal sName As String) As Quatevik_DTB_Table
            Return getTableFromLST(lst_oTable, getIndexFromLST(lst_oTable, sName))
        End Function
        Public Function getLstTableName(ByRef lst_oTable As List(Of Quatevik_DTB_Table)) As List(Of String)
            Dim i As Integer = 0
            Dim iC As Integer = 0
            Dim lst As New List(Of String)
            If IsNothing(lst_oTable) Then Return lst
            iC = lst_oTable.Count
            While (i < iC)
                lst.Add(lst_oTable(i).getTrueName())
                i = i + 1
            End While
            Return lst
        End Function
#End Region
#Region "List Of Module"
        ''' <summary>
        ''' Same scan and status codes as the row and table overloads, but modules are matched on
        ''' getName instead of getTrueName.
        ''' </summary>
        Public Function getIndexFromLST(ByRef lst_oModule As List(Of Quatevik_DTB_Module), ByVal sName As String) As Integer
            Dim i As Integer = 0
            Dim iC As Integer = 0
            If IsNothing(lst_oModule) Then Return -1
            If IsNothing(sName) Then Return -2
            iC = lst_oModule.Count
            While (i < iC)
                If (lst_oModule(i).getName.Equals(NoSpace(sName))) Then Return i
                i = i + 1
            End While
            Return -3
        End Function
        Public Function getModuleFromLST(ByRef lst_oModule As List(Of Quatevik_DTB_Module), ByVal nIndex As Integer) As Quatevik_DTB_Module
            If IsNothing(nIndex) Then Return Nothing
            If nIndex < 0 Then Return Nothing
            If IsNothing(lst_oModule) Then Return Nothing
            If nIndex >= lst_oModule.Count Then Return Nothing
            Return lst_oModule(nIndex)
        End Function
        Public Function getModuleFromLST(ByRef lst_oModule As List(Of Quatevik_DTB_Module), ByVal sName As String) As Quatevik_DTB_Module
            Return getModuleFromLST(lst_oModule, getIndexFromLST(lst_oModule, sName))
        End Function
        Public Function getLstModuleName(ByRef lst_oModule As List(Of Quatevik_DTB_Module)) As List(Of String)
            Dim i As Integer = 0
            Dim iC As Integer = 0
            Dim lst As New List(Of String)
            If IsNothing(lst_oModule) Then Return lst
            iC = lst_oModule.Count
            While (i < iC)
                lst.Add(lst_oModule(i).getName())
                i = i + 1
            End While
            Return lst
        End Function
#End Region

#End Region

        ''' <summary>
        ''' C gets one block comment and never sets sPrefix; each other listed language gets a line
        ''' prefix on every line. For VB, "a" + vbCrLf + "b" becomes "' a" + vbCr + "' b". A bare
        ''' vbLf is not treated as a break, so the text after it stays on the prefixed line before
        ''' it.
        ''' </summary>
        Public Function createComment(ByVal sTxt As String, Optional ByVal nLanguage As Integer = QUATEVIK_DTB_LANGUAGE_DEFAULT) As String
            Dim sResult As String = New String("")
            Dim sPrefix As String = New String("")
            If IsNothing(sTxt) Then Return sResult
            Select Case nLanguage
                Case QUATEVIK_DTB_LANGUAGE_C : sResult = "/*" + Replace(sTxt, "*/", "* /") + "*/"
                Case QUATEVIK_DTB_LANGUAGE_CPP : sPrefix = "//"
                Case QUATEVIK_DTB_LANGUAGE_ASM : sPrefix = ";"
                Case QUATEVIK_DTB_LANGUAGE_VB : sPrefix = "'"
                Case QUATEVIK_DTB_LANGUAGE_C_SHARP : sPrefix = "//"
                Case QUATEVIK_DTB_LANGUAGE_JS : sPrefix = "//"
                Case QUATEVIK_DTB_LANGUAGE_SQL : sPrefix = "--"
                Case QUATEVIK_DTB_LANGUAGE_PERL : sPrefix = "#"
                Case QUATEVIK_DTB_LANGUAGE_PHP : sPrefix = "//"
            End Select
            ' sPrefix stays "" for language 0 and for unknown numbers. Language 0 returns the block
            ' form and unknown numbers return "".
            If sPrefix = "" Then Return sResult
            ' Lines are split on vbCr, a vbCrLf counting as one. Every vbCr is followed by the prefix and a space.
            sResult = sPrefix + " " + Replace(Replace(sTxt, vbCrLf, vbCr), vbCr, vbCr + sPrefix + " ")
            Return sResult
        End Function
#End Region
    End Module
End Namespace
