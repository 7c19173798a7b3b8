Imports System.IO
Imports System.Windows.Forms
Imports System.Xml
Namespace Quatevik
    Namespace DTB
        ' Schema of the database, it contains modules.
        ' The schema is the complete architecture of the database.
        Public Class Quatevik_DTB_Schema
            ' The list of modules.
            Protected lst_oModule As List(Of Quatevik_DTB_Module)

            ' Get the list of modules of our schema.
            ' @return The list of modules of our schema
            Function getModules() As List(Of Quatevik_DTB_Module)
                ' The live list is returned, not a copy, so callers that add to it skip the
                ' duplicate-name check and the setSchem link that addModule applies.
                Return lst_oModule
            End Function
            ' Get the number of modules.
            ' @return The number of modules of our database
            Function getNumberOfModule() As Integer
                Return lst_oModule.Count
            End Function
            ' Get the names of all modules.
            ' @return The names of all modules
            Function getModulesName() As List(Of String)
                Return getLstModuleName(lst_oModule)
            End Function

            ' Get a module by index.
            ' @param[in] nIndex Index of the module
            ' @return The module, nothing if error
            Function getModule(ByVal nIndex As Integer) As Quatevik_DTB_Module
                Return getModuleFromLST(lst_oModule, nIndex)
            End Function
            ' Get a module by name.
            ' @param[in] sName Name of the module
            ' @return The module, nothing if error
            Function getModule(ByVal sName As String) As Quatevik_DTB_Module
                Return getModuleFromLST(lst_oModule, sName)
            End Function
            ' Get a table of the schema.
            ' @param[in] sPath The path to the table, must be at the format MODULE.TABLE
            ' @return The table, nothing if not exists
            Function getTable(ByVal sPath As String) As Quatevik_DTB_Table
                Dim oMod As Quatevik_DTB_Module = Nothing
                ' The path must appear in the list that getAllPossiblePaths rebuilds from every
                ' module, so each lookup walks the whole schema. An unknown path returns Nothing
                ' before any splitting.
                If isPathRowExists(sPath) = False Then Return Nothing

                Dim tabParse() As String = sPath.Split(".")
                ' Only the first two parts are used, as module and table names. For example,
                ' "Sales.Orders" looks up table Orders in module Sales.
                If tabParse.Length < 2 Then Return Nothing

                oMod = getModule(tabParse(0))
                If IsNothing(oMod) Then Return Nothing
                Return oMod.getTable(tabParse(1))
            End Function
            ' Get all possible path of the schema.
            ' @return All possible path
            Function getAllPossiblePaths() As List(Of String)
                Dim lPaths As New List(Of String)
                Dim i As Integer = 0
                Dim nMax As Integer = lst_oModule.Count
                Do While i < nMax
                    ' Each module adds its own paths in turn, so the result follows module order.
                    addLst(lPaths, lst_oModule(i).getAllPossiblePaths)
                    i = i + 1
                Loop
                Return lPaths
            End Function
            ' Get the columns from a path, column of a table.
            ' @param[in] sPath The path of the columns MODULE.TABLE.COLUMN
            ' @return The row
            Function getColumnsFromPath(ByVal sPath As String) As Quatevik_DTB_Row
                Dim tabString() As String
                Dim oRow As Quatevik_DTB_Row = Nothing
                Dim oT As Quatevik_DTB_Table = Nothing
                ' At least three parts are needed. The first two are rejoined to find the table
                ' and the third names the column, so "Sales.Orders.Id" returns column Id. Anything
                ' shorter or unknown returns Nothing.
                tabString = Split(sPath, ".")
                If tabString.Length > 2 Then
                    oT = getTable(tabString(0) & "." & tabString(1))
                    If IsSomething(oT) = True Then
                        oRow = oT.getRow(tabString(2))
                    End If
                End If
                Return oRow
            End Function
            ' Add a module in this database schema.
            ' @param[in] oModule The module to add
            ' @return true if process well, else false
            Function addModule(ByRef oModule As Quatevik_DTB_Module) As Boolean
                If IsNothing(oModule) Then Return False
                ' Module names are unique within a schema. A name already present makes this
                ' return False and leaves both the list and the module untouched.
                If Find(oModule.getName, getModulesName) < 0 Then
                    lst_oModule.Add(oModule)
                    ' The back link to this schema is set only after the module has really been
                    ' added.
                    oModule.setSchem(Me)
                    Return True
                Else
                    Return False
                End If
            End Function
            ' Delete a module from a database schema
            ' @param[in] nIndex The index of the module we want to delete
            ' @return true if process well, false if error
            Function delModule(ByVal nIndex As Integer) As Boolean
                If IsNothing(nIndex) = True Then Return False
                ' Any index outside 0 to count minus one returns False instead of throwing.
                If nIndex < 0 Then Return False
                If nIndex >= getNumberOfModule() Then Return False
                lst_oModule.RemoveAt(nIndex)
                Return True
            End Function
            ' Delete a module from a database schema
            ' @param[in] sName The name of the module we want to delete
            ' @return true if process well, false if error
            Function delModule(ByVal sName As String) As Boolean
                Return delModule(getIndexFromLST(lst_oModule, sName))
            End Function

            ' Clear all modules of this schema.
            ' @return true.
            Function clearModule() As Boolean
                lst_oModule.Clear()
                Return True
            End Function

            ' Import a quatevik database schema from a file.
            ' @param[in] sFilename The filename of the quatevik database schema to import, must be without directory.
            ' @param[in,out] PG_Modules The progress bar of modules
            ' @param[in,out] LAB_Module The label of generation module
            ' @param[in,out] PG_Tables The progress bar of tables
            ' @return true if process well, else false.
            Function import(ByVal sFilename As String, Optional ByRef PG_Modules As ProgressBar = Nothing, _
                            Optional ByRef LAB_Module As Label = Nothing, Optional ByRef PG_Tables As ProgressBar = Nothing) As Boolean
                If IsNothing(sFilename) = True Then Return False
                If NoSpace(sFilename) = "" Then Return False
                If File.Exists(sFilename) = False Then Return False

                Dim oStream As New StreamReader(sFilename)
                Dim bResult As Boolean
                Try
                    bResult = import(oStream, PG_Modules, LAB_Module, PG_Tables)
                Finally
                    oStream.Close()
                End Try
                Return bResult
            End Function
            ' Import a xml code in the database schema behind the variable lst_oModule.
            ' @param[in,out] oStream The stream of the xml opened for read only
            ' @param[in,out] PG_Modules The progress bar generic for the modules loading
            ' @param[in,out] LAB_Module The label who precise the module currently loading
            ' @return true if process well, else false
            Function import(ByRef oStream As StreamReader, Optional ByRef PG_Modules As ProgressBar = Nothing, _
                            Optional ByRef LAB_Module As Label = Nothing, Optional ByRef PG_Tables As ProgressBar = Nothing) As Boolean
                If IsNothing(oStream) = True Then Return False
                Dim oDOC, oNODE_Module As XmlElement
                Dim oX As New XmlDocument
                Dim tabNode As XmlNodeList
                Dim nMax, i As Integer
                i = 0
                nMax = 0
                Dim oMods As Quatevik_DTB_Module
                ' With no resolver, external DTDs and entities referenced by the file are not
                ' fetched while loading.
                oX.XmlResolver = Nothing
                oX.Load(oStream)
                ' The root is taken from the second child node, so something such as an XML
                ' declaration is expected before it. XmlNodeList returns Nothing for a missing
                ' index, so a document with a single child node is rejected below.
                oDOC = oX.ChildNodes(1)

                If IsNothing(oDOC) = True Then Return False
                If oDOC.Name <> "Quatevik_DTB" Then Return False
                ' GetElementsByTagName searches all descendants, so the first Modules element at
                ' any depth is used and any further ones are ignored.
                If oDOC.GetElementsByTagName("Modules").Count = 0 Then Return False
                Dim oModules As XmlElement = oDOC.GetElementsByTagName("Modules")(0)

                tabNode = oModules.GetElementsByTagName("Module")
                If IsNothing(tabNode) = True Then Return True
                nMax = tabNode.Count
                i = 0
                PGZero(PG_Modules, nMax)
                Do While i < nMax
                    oNODE_Module = tabNode(i)
                    oMods = New Quatevik_DTB_Module(oNODE_Module, LAB_Module, PG_Tables)
                    ' Modules with a blank name are dropped. The result of addModule is not
                    ' checked, so duplicate names are skipped silently and import still returns
                    ' True. Import adds to the modules already present instead of replacing them.
                    If NoSpace(oMods.getName) <> "" Then
                        addModule(oMods)
                    End If
                    ' The bar advances once per Module element, including skipped ones.
                    PGPlus(PG_Modules, 1)

                    i = i + 1
                Loop
                PGZero(PG_Modules, 100)
                Return True
            End Function
            ' Load a database schema xml file code.
            ' @param[in] sFilename The filename to read
            ' @param[in] bImport Optionnal, currently unused, default value is false
            ' @param[in,out] PG_Modules The progress bar of modules
            ' @param[in,out] LAB_Module The label of generation module
            ' @param[in,out] PG_Tables The progress bar of tables
            ' @return true if process well, else false
            Function load(ByVal sFilename As String, Optional ByVal bImport As Boolean = False, _
                          Optional ByRef PG_Modules As ProgressBar = Nothing, _
                          Optional ByRef LAB_Module As Label = Nothing, Optional ByRef PG_Tables As ProgressBar = Nothing) As Boolean
                If IsNothing(sFilename) Then Return False
                If NoSpace(sFilename) = "" Then Return False
                If File.Exists(sFilename) = False Then Return False
                ' The list is cleared before the file is parsed, so a rejected file leaves the
                ' schema empty rather than unchanged.
                clearModule()
                Return import(sFilename, PG_Modules, LAB_Module, PG_Tables)
            End Function
            ' Load a database schema xml file.
            ' @param[in,out] oStream The stream of the database schema xml file
            ' @param[in] bImport Optionnal, currently unused, default value is false
            ' @param[in,out] PG_Modules The progress bar of modules
            ' @param[in,out] LAB_Module The label of generation module
            ' @param[in,out] PG_Tables The progress bar of tables
            ' @return true if process well, else false
            Function load(ByRef oStream As StreamReader, Optional ByVal bImport As Boolean = False, _
                          Optional ByRef PG_Modules As ProgressBar = Nothing, _
                          Optional ByRef LAB_Module As Label = Nothing, Optional ByRef PG_Tables As ProgressBar = Nothing) As Boolean
                If IsNothing(oStream) = True Then Return False
                clearModule()
                Return import(oStream, PG_Modules, LAB_Module, PG_Tables)
            End Function
            ' Save this database schema in a file
            ' @param[in] sFilename The filename to save the database code
            ' @param[in,out] PG_Modules The progress bar of modules
            ' @param[in,out] LAB_Module The label of generation module
            ' @param[in,out] PG_Tables The progress bar of tables
            ' @return true if process well, else false
            Function save(ByVal sFilename As String, Optional ByRef PG_Modules As ProgressBar = Nothing, _
                          Optional ByRef LAB_Module As Label = Nothing, Optional ByRef PG_Tables As ProgressBar = Nothing) As Boolean
                If IsNothing(sFilename) = True Then Return False
                If NoSpace(sFilename) = "" Then Return False
                ' A StreamWriter opened on a path creates the file or overwrites an existing one.
                Dim oStream As New StreamWriter(sFilename)
                If save(oStream, PG_Modules, LAB_Module, PG_Tables) = False Then
                    oStream.Close()
                    Return False
                End If
                oStream.Close()
                Return True
            End Function
            ' Save this database schema in opened stream file
            ' @param[in,out] oStream The stream to save the database code
            ' @param[in,out] PG_Modules The progress bar of modules
            ' @param[in,out] LAB_Module The label of generation module
            ' @param[in,out] PG_Tables The progress bar of tables
            ' @return true if process well, else false
            Function save(ByRef oStream As StreamWriter, Optional ByRef PG_Modules As ProgressBar = Nothing, _
                          Optional ByRef LAB_Module As Label = Nothing, Optional ByRef PG_Tables As ProgressBar = Nothing) As Boolean
                Dim nMax As Integer
                Dim i As Integer = 0
                nMax = 0
                If IsNothing(oStream) = True Then Return False

                Dim oXDoc As New XmlDocument
                Dim oElem_QuatevikDTB, oElem_Modules As XmlElement
                ' These element names must match what import checks: a Quatevik_DTB root holding a
                ' Modules element.
                oElem_QuatevikDTB = oXDoc.CreateElement("Quatevik_DTB")
                oXDoc.AppendChild(oElem_QuatevikDTB)
                oElem_Modules = oXDoc.CreateElement("Modules")
                oElem_QuatevikDTB.AppendChild(oElem_Modules)

                nMax = getNumberOfModule()

                PGZero(PG_Modules, nMax)
                Do While i < nMax
                    ' A module that fails to write shows a message and the loop goes on. The file
                    ' is then saved without that module and the function still returns True.
                    If lst_oModule(i).saveXML(oElem_Modules, oXDoc, Nothing, Nothing) = False Then
                        MsgBox("Save Failed for module " & lst_oModule(i).getName, MsgBoxStyle.Critical, "Public Class Quatevik_DTB_Schema, Public Function save")
                    End If
                    PGPlus(PG_Modules, 1)
                    i = i + 1
                Loop
                PGZero(PG_Modules, 100)
                ' The document is written only after all modules are appended, so nothing reaches
                ' the stream before this point.
                oXDoc.Save(oStream)

                Return True

            End Function

            '==================================================
            ' OTHER PART
            ' Check if a path row exists
            ' @param[in] sPath The path to check IF IT EXIST
            ' @return true or false
            Function isPathRowExists(ByVal sPath As String) As Boolean
                If IsNothing(sPath) Then Return False
                If Find(sPath, getAllPossiblePaths) < 0 Then Return False

                Return True
            End Function


            ' Constructors =============================
            ' Data schema constructor
            Sub New()
                lst_oModule = New List(Of Quatevik_DTB_Module)
            End Sub
            ' A data schema constructor with a xml which contains data schema data
            ' @param[in] sFilename The filename of the descriptive file of the data schema
            Sub New(ByVal sFilename As String)
                ' The list must exist before load, because load clears it first. If the file is
                ' missing or invalid, the schema stays empty.
                lst_oModule = New List(Of Quatevik_DTB_Module)
                load(sFilename, False, Nothing, Nothing, Nothing)
            End Sub
        End Class
    End Namespace
End Namespace
