' Models one table of a module: its true name, which forms its path, a deploy name, an inherited
' foreign path, a view flag, a comment and the rows it owns. Rows join through add, which gives
' each one this table as owner, and the table learns its module from the module's addTable. Path
' lookups and existence checks are answered here when the path matches this table; otherwise they
' go up to the module, which can pass them on to the schema. loadXML and saveXML read and write a
' Table element with the same attributes and child tags.
Imports System.Xml

Namespace Quatevik.DTB
Public Class Quatevik_DTB_Table
    Protected oModule As Quatevik_DTB_Module = Nothing
    ''' <summary>
    ''' The table's identity: used in its path, in duplicate checks, and as the name attribute in
    ''' XML. sName is the deploy name.
    ''' </summary>
    Protected sTrueName As String = New String("")
    Protected sName As String = New String("")
    ''' <summary>
    ''' Foreign path stored in the inherit attribute. It is set through setForeignDependancy or
    ''' loadXML.
    ''' </summary>
    Protected sForeign As String = New String("")
    Protected bIsView As Boolean = False
    Protected lst_oRows As New List(Of Quatevik_DTB_Row)
    Protected sComment As String = New String("")

    'GETTERS
    Public Function getTrueName() As String
        Return (sTrueName)
    End Function

    Public Function getName() As String
        Return (sName)
    End Function

    Public Function getForeignPath() As String
        Return (sForeign)
    End Function

    Public Function isView() As Boolean
        Return (bIsView)
    End Function

    Public Function getNumberOfRows() As Integer
        Return (lst_oRows.Count)
    End Function

    Public Function getIndexOf(sStr As String) As Integer
        Return (getIndexFromLST(lst_oRows, sStr))
    End Function

    Public Function getRow(nIndex As Integer) As Quatevik_DTB_Row
        Return (getRowsFromLST(lst_oRows, nIndex))
    End Function

    Public Function getRow(sStr As String) As Quatevik_DTB_Row
        Return (getRowsFromLST(lst_oRows, sStr))
    End Function

    ''' <summary>
    ''' Returns the live row list, so adding to it directly skips the duplicate check and owner
    ''' assignment in add.
    ''' </summary>
    Public Function getRows() As List(Of Quatevik_DTB_Row)
        Return lst_oRows
    End Function

    Public Function getModuleName() As String
        If (IsNothing(oModule)) Then Return ("")
        Return (oModule.getName)
    End Function

    Public Function getModuleAuthor() As String
        If (IsNothing(oModule)) Then Return ("")
        Return (oModule.getAuthor)
    End Function

    Public Function getPath() As String
        ' Module name, a dot, then the true name. With no module the path starts with the dot, for
        ' example .Orders.
        Return (getModuleName() & "." & getTrueName())
    End Function

    Public Function getComment() As String
        Return (sComment)
    End Function

    Public Function getRowsPath() As List(Of String)
        Return (getLstPath(lst_oRows))
    End Function

    Public Function getColumnsFromPath(sPath As String) As Quatevik_DTB_Row
        Dim oRow As Quatevik_DTB_Row = Nothing
        Dim lst() As String = Split(sPath, ".")

        If (lst.Length > 2) Then
            ' Matches the first two segments against this table's path. Sales.Orders.id, in table
            ' Orders of module Sales, returns row id; extra segments are ignored.
            If (getPath() = lst(0) & "." & lst(1)) Then
                oRow = getRow(lst(2))
            ElseIf (IsSomething(oModule)) Then
                ' Any other path goes to the owning module, which checks its own tables and may
                ' hand the path on to the schema.
                oRow = oModule.getColumnsFromPath(sPath)
            End If
        End If

        Return (oRow)
    End Function

    Public Function getAllPossiblePaths() As List(Of String)
        Dim lstPaths As New List(Of String)
        Dim nIndex As Integer = 0
        Dim nEndIndex As Integer = lst_oRows.Count

        lstPaths.Add(getPath())
        While (nIndex < nEndIndex)
            lstPaths.Add(lst_oRows(nIndex).getPath())
            nIndex += 1
        End While

        Return (lstPaths)
    End Function

    'SETTERS
    Public Function setTrueName(sTN As String) As Boolean
        If (IsNothing(sTN)) Then Return (False)
        If (NoSpace(sTN) = "") Then Return (False)
        sTrueName = sTN
        Return (True)
    End Function

    Public Function setName(sN As String) As Boolean
        If (IsNothing(sN)) Then Return (False)
        If (NoSpace(sN) = "") Then Return (False)
        sName = sN
        Return (True)
    End Function

    Public Function setForeignDependancy(ByRef sStr As String) As Boolean
        ' The path must pass IsWellFormedDependancy and isPathRowExists. isPathRowExists accepts
        ' this table's own path, so the third check is what keeps a table from depending on
        ' itself. The value is stored after NoSpace.
        If (Not (IsWellFormedDependancy(sStr))) Then Return (False)
        If (Not (isPathRowExists(sStr))) Then Return (False)
        If (NoSpace(sStr) = getPath()) Then Return (False)
        sForeign = NoSpace(sStr)
        Return (True)
    End Function

    Public Function setView(bValue As Boolean) As Boolean
        If (IsNothing(bValue)) Then Return (False)
        bIsView = bValue
        Return (True)
    End Function

    'FUNCTIONS
    Public Function add(oRow As Quatevik_DTB_Row) As Boolean
        If (IsNothing(oRow)) Then Return (False)

        ' Accepted only when getIndexOf reports a negative index for the row's true name. A
        ' rejected row gets no owner.
        If (getIndexOf(oRow.getTrueName()) < 0) Then
            lst_oRows.Add(oRow)
            oRow.setTable(Me)

            Return (True)
        End If

        Return (False)
    End Function

    Public Function del(nIndex As Integer) As Boolean
        ' Relies on getRow returning Nothing for an index it cannot serve, so that RemoveAt is
        ' never reached in that case.
        If (IsNothing(getRow(nIndex))) Then Return (False)

        lst_oRows.RemoveAt(nIndex)

        Return (True)
    End Function

    Public Function del(sStr As String) As Boolean
        Return (del(getIndexOf(sStr)))
    End Function

    Public Function clearRows() As Boolean
        lst_oRows.Clear()

        Return (True)
    End Function

    'FUNCTIONS FACTORY
    Public Function setModule(ByRef oMod As Quatevik_DTB_Module) As Boolean
        If (IsNothing(oMod)) Then Return (False)
        oModule = oMod
        Return (True)
    End Function

    Public Function setComment(sStr As String) As Boolean
        If (IsNothing(sStr)) Then Return (False)
        sComment = sStr
        Return (True)
    End Function

    ''' <summary>
    ''' Rows are appended without clearing first, so a second load adds to the rows already present.
    ''' Returns True whenever oNode is present.
    ''' </summary>
    Public Function loadXML(ByRef oNode As XmlElement) As Boolean
        Dim oElementList As XmlNodeList
        Dim oRowsElement As XmlElement
        Dim i As Integer = 0
        Dim nMax As Integer = 0

        If (IsNothing(oNode)) Then Return (False)

        'Load Tag Attributes
        sTrueName = oNode.GetAttribute("name")
        sName = oNode.GetAttribute("deploy_name")
        sForeign = oNode.GetAttribute("inherit")
        ' TryParse reads the True or False text that saveXML writes, and sets bIsView to False
        ' when the attribute is missing or unreadable.
        Boolean.TryParse(oNode.GetAttribute("isview"), bIsView)

        'Load Rows
        oElementList = oNode.GetElementsByTagName("Rows")
        If (Not (IsNothing(oElementList))) Then
            If (oElementList.Count > 0) Then
                oRowsElement = oElementList(0)
                oElementList = oRowsElement.GetElementsByTagName("Row")
                If (Not (IsNothing(oElementList))) Then
                    i = 0
                    nMax = oElementList.Count

                    While (i < nMax)
                        ' add silently drops a row whose true name repeats one already loaded.
                        add(New Quatevik_DTB_Row(oElementList(i)))
                        i += 1
                    End While
                End If
            End If
        End If

        'Load Comment
        oElementList = oNode.GetElementsByTagName("Comment")
        If (Not (IsNothing(oElementList))) Then
            i = 0
            nMax = oElementList.Count
            While (i < nMax)
                If (oNode.Name = oElementList(i).ParentNode.Name) Then
                    sComment = NoSpace(oElementList(i).InnerText)
                End If

                i += 1
            End While
        End If

        Return (True)
    End Function

    ''' <summary>
    ''' Writes the Table element in the order loadXML reads it: attributes, then a Rows element
    ''' filled by each row's own saveXML, then Comment, which is written even when empty.
    ''' </summary>
    Public Function saveXML(ByRef oParent As XmlElement, ByRef oXML As XmlDocument) As Boolean
        Dim nIndex As Integer = 0
        Dim nMaxIndex As Integer = 0
        Dim oAtt As XmlAttribute
        Dim oElement As XmlElement

        If (IsNothing(oParent)) Then Return (False)
        If (IsNothing(oXML)) Then Return (False)

        'Create Table Tag
        oElement = oXML.CreateElement("Table")
        oParent.AppendChild(oElement)

        'Set Attributes
        oAtt = oXML.CreateAttribute("name")
        oAtt.Value = getTrueName()
        oElement.Attributes.Append(oAtt)

        oAtt = oXML.CreateAttribute("deploy_name")
        oAtt.Value = getName()
        oElement.Attributes.Append(oAtt)

        oAtt = oXML.CreateAttribute("inherit")
        oAtt.Value = getForeignPath()
        oElement.Attributes.Append(oAtt)

        oAtt = oXML.CreateAttribute("isview")
        oAtt.Value = isView.ToString()
        oElement.Attributes.Append(oAtt)

        'Add Rows Tag
        Dim oRows As XmlElement
        oRows = oXML.CreateElement("Rows")
        oElement.AppendChild(oRows)

        'Add Rows
        nMaxIndex = getNumberOfRows()
        While (nIndex < nMaxIndex)
            lst_oRows(nIndex).saveXML(oRows, oXML)
            nIndex += 1
        End While

        'Add Comment
        Dim oComment As XmlElement
        oComment = oXML.CreateElement("Comment")
        oElement.AppendChild(oComment)
        oComment.InnerText = getComment()

        Return (True)
    End Function

    Public Function isPathRowExists(sPath As String) As Boolean
        If (IsNothing(sPath)) Then Return False
        ' Only this table's exact path matches here. Module, column and other paths go up through
        ' the module, and with no module the answer is False.
        If (NoSpace(sPath) = getPath()) Then Return True
        If (IsNothing(oModule)) Then Return (False)
        Return (oModule.isPathRowExists(sPath))
    End Function

    Public Overridable Function getLayout() As LAY_QUATEVIK_DTB_Table_editor
        Return (New LAY_QUATEVIK_DTB_Table_editor(Me))
    End Function

    'ACCESSEURS
    Public Sub New()
    End Sub

    Public Sub New(ByRef oNode As XmlElement)
        ' The load result is ignored, and a Nothing node leaves the defaults.
        loadXML(oNode)
    End Sub
End Class
End Namespace
