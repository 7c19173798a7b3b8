' Models one database module: its id, name, author, DT and comment strings, a list of import
' strings, and the tables it owns. Tables are attached through addTable, which gives each one this
' module as owner. That lets table-level path lookups climb back here, and from here on to the
' schema set with setSchem. Dotted paths are built and resolved along that chain, and the module
' name serves as this level's path. loadXML fills the fields from a Module XML element, saveXML
' writes the same tag layout back, and both report progress to an optional label and progress bar.
Imports System.Xml

Namespace Quatevik.DTB
Public Class Quatevik_DTB_Module
    ''' <summary>
    ''' Owning schema. Lookups that don't match this module are passed to it; while it is Nothing
    ''' they end with Nothing or False.
    ''' </summary>
    Protected oSchem As Quatevik_DTB_Schema = Nothing
    Protected sId As String = New String("")
    Protected sName As String = New String("")
    Protected sAuthor As String = New String("")
    Protected sDT As String = New String("")
    Protected sComment As String = New String("")
    ''' <summary>
    ''' Imports are kept in insertion order and duplicates are not checked, so the same text can
    ''' appear twice.
    ''' </summary>
    Protected lst_sImport As New List(Of String)
    ''' <summary>
    ''' Tables owned by this module. addTable refuses repeated true names and sets each added
    ''' table's module back-reference.
    ''' </summary>
    Protected lst_oTable As New List(Of Quatevik_DTB_Table)

    'GETTERS
    Public Function getId() As String
        Return (sId)
    End Function

    Public Function getName() As String
        Return (sName)
    End Function

    Public Function getAuthor() As String
        Return (sAuthor)
    End Function

    Public Function getDT() As String
        Return (sDT)
    End Function

    Public Function getComment() As String
        Return (sComment)
    End Function

    Public Function getNumberOfImports() As Integer
        Return (lst_sImport.Count)
    End Function

    ''' <summary>
    ''' Returns the live list rather than a new one, so callers that change it change this module's
    ''' imports directly.
    ''' </summary>
    Public Function getImportList() As List(Of String)
        Return (lst_sImport)
    End Function

    ''' <summary>
    ''' Same live list as getTables. Adding through it skips the duplicate check and the owner
    ''' assignment that addTable performs.
    ''' </summary>
    Public Function getTableList() As List(Of Quatevik_DTB_Table)
        Return (lst_oTable)
    End Function

    Public Function getNumberOfTables() As Integer
        Return (lst_oTable.Count)
    End Function

    ''' <summary>
    ''' The module's path is just its name, so a module named Sales has path Sales, and the table
    ''' paths below it start with Sales.
    ''' </summary>
    Public Function getPath() As String
        Return (getName())
    End Function

    Public Function getTableIndex(sName As String) As Integer
        Return (getIndexFromLST(lst_oTable, sName))
    End Function

    Public Function getTable(nIndex As Integer) As Quatevik_DTB_Table
        Return (getTableFromLST(lst_oTable, nIndex))
    End Function

    Public Function getTable(sName As String) As Quatevik_DTB_Table
        Return (getTableFromLST(lst_oTable, sName))
    End Function

    Public Function getTableNames() As List(Of String)
        Return (getLstTableName(lst_oTable))
    End Function

    Public Function getTables() As List(Of Quatevik_DTB_Table)
        Return lst_oTable
    End Function

    ''' <summary>
    ''' Puts the module name first, then merges in each table's own path list in table order through
    ''' addLst. The list is rebuilt on every call.
    ''' </summary>
    Public Function getAllPossiblePaths() As List(Of String)
        Dim lstPaths As New List(Of String)
        Dim nIndex As Integer = 0
        Dim nEndIndex As Integer = lst_oTable.Count

        lstPaths.Add(getPath())
        While (nIndex < nEndIndex)
            addLst(lstPaths, lst_oTable(nIndex).getAllPossiblePaths())
            nIndex += 1
        End While

        Return (lstPaths)
    End Function

    ''' <summary>
    ''' Resolves "Module.Table.Column". A first segment equal to this module's name is looked up in its
    ''' tables, where an unknown table or column yields Nothing; any other module name is handed to
    ''' the schema.
    ''' </summary>
    Public Function getColumnsFromPath(sPath As String) As Quatevik_DTB_Row
        Dim oRow As Quatevik_DTB_Row
        Dim lst() As String = Split(sPath, ".")

        oRow = Nothing

        ' Fewer than three segments, for example Sales.Orders, yields Nothing. Segments past the
        ' third are ignored, so Sales.Orders.id.x still looks up column id.
        If (lst.Length > 2) Then
            If (getPath() = lst(0)) Then
                Dim oTable As Quatevik_DTB_Table = getTable(lst(1))
                If (IsSomething(oTable)) Then
                    oRow = oTable.getRow(lst(2))
                End If
            ElseIf (IsSomething(oSchem)) Then
                oRow = oSchem.getColumnsFromPath(sPath)
            End If
        End If

        Return (oRow)
    End Function

    'SETTERS
    Public Function setSchem(ByRef oSch As Quatevik_DTB_Schema) As Boolean
        If (IsNothing(oSch)) Then Return (False)
        oSchem = oSch
        Return (True)
    End Function

    Public Function setID(sStr As String) As Boolean
        If (IsNothing(sStr)) Then Return (False)
        sId = sStr
        Return (True)
    End Function

    Public Function setName(sN As String) As Boolean
        If (IsNothing(sN)) Then Return (False)
        ' A name whose NoSpace form is empty is refused. The name is stored as given, whereas
        ' author and DT are stored after NoSpace.
        If (NoSpace(sN) = "") Then Return (False)
        sName = sN
        Return (True)
    End Function

    Public Function setAuthor(sATH As String) As Boolean
        If (IsNothing(sATH)) Then Return (False)
        sAuthor = NoSpace(sATH)
        Return (True)
    End Function

    Public Function setDT(sNDT As String) As Boolean
        If (IsNothing(sNDT)) Then Return (False)
        sDT = NoSpace(sNDT)
        Return (True)
    End Function

    Public Function setComment(sStr As String) As Boolean
        If (IsNothing(sStr)) Then Return (False)
        sComment = sStr
        Return (True)
    End Function

    'FUNCTIONS
    Public Function addImport(ByRef sImport As String) As Boolean
        If (IsNothing(sImport)) Then Return (False)
        lst_sImport.Add(sImport)

        Return (True)
    End Function

    ''' <summary>
    ''' Accepts indices 0 through Count-1 only; anything else returns False and leaves the list
    ''' unchanged.
    ''' </summary>
    Public Function delImport(nIndex As Integer) As Boolean
        If (IsNothing(nIndex)) Then Return (False)
        If (nIndex < 0) Then Return (False)
        If (nIndex >= lst_sImport.Count) Then Return (False)
        lst_sImport.RemoveAt(nIndex)

        Return (True)
    End Function

    Public Function delImport(sImport As String) As Boolean
        ' Removes the entry at the index Find returns for sImport. An index outside the list range
        ' makes the call return False.
        Return (delImport(Find(sImport, lst_sImport)))
    End Function

    Public Function clearImports() As Boolean
        lst_sImport.Clear()

        Return (True)
    End Function

    ''' <summary>
    ''' Rejects the table when Find gives a non-negative index for its true name in the name list
    ''' from getLstTableName. Only an accepted table gets this module as owner, which makes its
    ''' getPath start with this module's name.
    ''' </summary>
    Public Function addTable(ByRef oTable As Quatevik_DTB_Table) As Boolean
        If (IsNothing(oTable)) Then Return (False)

        If (0 > Find(oTable.getTrueName(), getLstTableName(lst_oTable))) Then
            lst_oTable.Add(oTable)
            oTable.setModule(Me)

            Return (True)
        End If

        Return (False)
    End Function

    ''' <summary>
    ''' Same bounds rule as delImport. The removed table keeps whatever module reference it had.
    ''' </summary>
    Public Function delTable(nIndex As Integer) As Boolean
        If (IsNothing(nIndex)) Then Return (False)
        If (nIndex < 0) Then Return (False)
        If (nIndex >= lst_oTable.Count) Then Return (False)

        lst_oTable.RemoveAt(nIndex)

        Return (True)
    End Function

    Public Function delTable(sName As String) As Boolean
        ' A name that Find cannot place within range falls through to the bounds checks and
        ' returns False.
        Return (delTable(Find(sName, getLstTableName(lst_oTable))))
    End Function

    Public Function clearTables() As Boolean
        lst_oTable.Clear()

        Return (True)
    End Function

    'FUNCTIONS FACTORY
    Public Function loadXML(ByRef oNode As XmlElement, Optional ByRef LAB_Module As Label = Nothing, Optional ByRef PG_Tables As ProgressBar = Nothing) As Boolean
        Dim oElementList As XmlNodeList
        Dim oElement As XmlElement
        Dim oImports As XmlElement
        Dim oInfo As XmlElement
        Dim oTables As XmlElement
        Dim i As Integer = 0
        Dim nMax As Integer = 0

        If (IsNothing(oNode)) Then Return (False)

        'Get Name
        sId = New String(oNode.GetAttribute("id"))

        'Get Info
        oElementList = oNode.GetElementsByTagName("Info")
        If (Not (IsNothing(oElementList))) Then
            If (oElementList.Count > 0) Then
                oInfo = oElementList(0)

                'Get Name
                oElementList = oInfo.GetElementsByTagName("Name")
                If (Not (IsNothing(oElementList))) Then
                    If (oElementList.Count > 0) Then
                        oElement = oElementList(0)
                        ' The name is written straight into the field, bypassing setName, so an
                        ' empty Name tag leaves the module name empty.
                        sName = NoSpace(oElement.InnerText)
                    End If
                End If

                'Get Author
                oElementList = oInfo.GetElementsByTagName("Author")
                If (Not (IsNothing(oElementList))) Then
                    If (oElementList.Count > 0) Then
                        oElement = oElementList(0)
                        sAuthor = NoSpace(oElement.InnerText)
                    End If
                End If

                'Get Dt
                oElementList = oInfo.GetElementsByTagName("Dt")
                If (Not (IsNothing(oElementList))) Then
                    If (oElementList.Count > 0) Then
                        oElement = oElementList(0)
                        sDT = NoSpace(oElement.InnerText)
                    End If
                End If

                'Get Comment
                oElementList = oInfo.GetElementsByTagName("Comment")
                If (Not (IsNothing(oElementList))) Then
                    If (oElementList.Count > 0) Then
                        oElement = oElementList(0)
                        sComment = NoSpace(oElement.InnerText)
                    End If
                End If

                'Get Imports
                oElementList = oInfo.GetElementsByTagName("Imports")
                If (Not (IsNothing(oElementList))) Then
                    If (oElementList.Count > 0) Then
                        oImports = oElementList(0)
                        oElementList = oImports.GetElementsByTagName("Import")
                        If (Not (IsNothing(oElementList))) Then
                            i = 0
                            nMax = oElementList.Count
                            ' The progress bar is sized to the import count, stepped once per
                            ' import, then reset to 100 for the next phase.
                            PGZero(PG_Tables, nMax)
                            LABMsg(LAB_Module, "Module : " & getName() & ", Imports")

                            While (i < nMax)
                                oElement = oElementList(i)
                                ' The result only chooses between the Done and Failed label
                                ' messages; a failure does not stop the loop.
                                If (addImport(NoSpace(oElement.InnerText))) Then
                                    LABMsg(LAB_Module, "Module : " & getName() & ", Imports : " & NoSpace(oElement.InnerText) & " Done")
                                Else
                                    LABMsg(LAB_Module, "Module : " & getName() & ", Imports : " & NoSpace(oElement.InnerText) & " Failed")
                                End If

                                i += 1
                                PGPlus(PG_Tables, 1)
                            End While
                            PGZero(PG_Tables, 100)
                        End If
                    End If
                End If
            End If
        End If

        'Load Tables
        oElementList = oNode.GetElementsByTagName("Tables")
        If (Not (IsNothing(oElementList))) Then
            If (oElementList.Count > 0) Then
                oTables = oElementList(0)
                ' Table elements are gathered from anywhere under the module node, not only under
                ' the Tables element found above, which only has to exist.
                oElementList = oNode.GetElementsByTagName("Table")
                If (Not (IsNothing(oElementList))) Then
                    i = 0
                    nMax = oElementList.Count
                    PGZero(PG_Tables, nMax)
                    LABMsg(LAB_Module, "Module : " & getName() & ", Tables")

                    While (i < nMax)
                        oElement = oElementList(i)
                        ' Each Table element is parsed by the table's own constructor before any
                        ' check, so a rejected table is built and then dropped.
                        Dim oTable As New Quatevik_DTB_Table(oElement)

                        ' A table whose deploy name from getName is empty is reported and skipped.
                        ' Others go through addTable, which refuses a repeated true name.
                        If (oTable.getName() <> "") Then
                            If (addTable(oTable)) Then
                                LABMsg(LAB_Module, "Module : " & getName() & ", Table " & oTable.getName() & " added")
                            Else
                                LABMsg(LAB_Module, "Module : " & getName() & ", Table " & oTable.getName() & " Not added")
                            End If
                        Else
                            LABMsg(LAB_Module, "Module : " & getName() & ", Table with no name")
                        End If

                        i += 1
                        PGPlus(PG_Tables, 1)
                    End While
                    PGZero(PG_Tables, 100)
                End If
            End If
        End If

        Return (True)
    End Function

    ''' <summary>
    ''' Appends one Module element to oParent in the layout loadXML reads: id and version
    ''' attributes, then Info holding Name, Author, Dt, Comment and Imports, then Tables. Returns
    ''' False only when oParent or oXML is Nothing.
    ''' </summary>
    Public Function saveXML(ByRef oParent As XmlElement, ByRef oXML As XmlDocument, Optional ByRef LAB_Module As Label = Nothing, Optional ByRef PG_Tables As ProgressBar = Nothing) As Boolean
        Dim nIndex As Integer = 0
        Dim nMaxIndex As Integer = 0
        Dim oAtt As XmlAttribute
        Dim oElement As XmlElement

        If (IsNothing(oParent)) Then Return (False)
        If (IsNothing(oXML)) Then Return (False)

        'Add Root
        Dim oRoot As XmlElement
        oRoot = oXML.CreateElement("Module")
        oParent.AppendChild(oRoot)

        'Add Root Attributes
        oAtt = oXML.CreateAttribute("id")
        oAtt.Value = getId()
        oRoot.Attributes.Append(oAtt)

        oAtt = oXML.CreateAttribute("version")
        ' The version attribute is always written empty, and loadXML does not read it.
        oAtt.Value = New String("")
        oRoot.Attributes.Append(oAtt)

        'Add Root Sub Tags
        Dim oInfo As XmlElement
        Dim oDependancy As XmlElement

        'Add Info
        oInfo = oXML.CreateElement("Info")
        oRoot.AppendChild(oInfo)

        'Info Name
        oElement = oXML.CreateElement("Name")
        oInfo.AppendChild(oElement)
        oElement.InnerText = getName()

        'Info Author
        oElement = oXML.CreateElement("Author")
        oInfo.AppendChild(oElement)
        oElement.InnerText = getAuthor()

        'Info Dt
        oElement = oXML.CreateElement("Dt")
        oInfo.AppendChild(oElement)
        oElement.InnerText = getDT()

        'Info Comment
        oElement = oXML.CreateElement("Comment")
        oInfo.AppendChild(oElement)
        oElement.InnerText = getComment()

        'Add Dependancy
        oDependancy = oXML.CreateElement("Imports")
        oInfo.AppendChild(oDependancy)

        'Add Importation
        Dim max As Integer = lst_sImport.Count
        PGZero(PG_Tables, max)
        nIndex = 0

        While (nIndex < max)
            oElement = oXML.CreateElement("Import")
            oElement.InnerText = lst_sImport(nIndex)
            oDependancy.AppendChild(oElement)

            nIndex += 1
            ' The counter is shown after the increment, so the first of three imports reads 1/3.
            LABMsg(LAB_Module, "Module " & getName() & " | Saving Import : " & nIndex.ToString() & "/" & max.ToString())
            PGPlus(PG_Tables, 1)
        End While
        PGZero(PG_Tables, 100)

        'Add Tables
        Dim oTables As XmlElement
        oTables = oXML.CreateElement("Tables")
        oRoot.AppendChild(oTables)

        'Save Tables
        nMaxIndex = lst_oTable.Count
        nIndex = 0
        While (nIndex < lst_oTable.Count)
            ' Each table writes its own Table element under Tables through its saveXML. This label
            ' is shown before the increment, so the first table reads 0/n.
            LABMsg(LAB_Module, "Module " & getName() & " | Saving table : " & lst_oTable(nIndex).getTrueName() & " number" & nIndex.ToString() & "/" & nMaxIndex.ToString())
            lst_oTable(nIndex).saveXML(oTables, oXML)

            nIndex += 1
            PGPlus(PG_Tables, 1)
        End While
        PGZero(PG_Tables, 100)

        Return (True)
    End Function

    ''' <summary>
    ''' Only the module's own path, its name, matches here. Anything else, including this module's
    ''' table and column paths, is answered by the schema, and with no schema the answer is False.
    ''' </summary>
    Public Function isPathRowExists(sPath As String) As Boolean
        If (IsNothing(sPath)) Then Return (False)
        If (NoSpace(sPath) = getPath()) Then Return (True)
        If (IsNothing(oSchem)) Then Return (False)
        Return (oSchem.isPathRowExists(sPath))
    End Function

    ''' <summary>
    ''' Overridable, so a derived module type can supply its own editor; the base builds one bound
    ''' to this instance.
    ''' </summary>
    Public Overridable Function getLayout() As LAY_QUATEVIK_DTB_Module_editor
        Return (New LAY_QUATEVIK_DTB_Module_editor(Me))
    End Function

    'ACCESSEURS
    Public Sub New()
    End Sub

    Public Sub New(ByRef oNode As XmlElement, Optional ByRef LAB_Module As Label = Nothing, Optional ByRef PG_Tables As ProgressBar = Nothing)
        ' The result of loadXML is discarded, and a Nothing node leaves every field at its
        ' default.
        loadXML(oNode, LAB_Module, PG_Tables)
    End Sub
End Class
End Namespace
