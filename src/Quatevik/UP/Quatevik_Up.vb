Imports System.IO
Imports System.IO.Packaging
Imports System.Xml
Imports Quatevik.UP


Namespace Quatevik.UP
#Region "Quatevik Operations"
    'Quatevik_Up Operations classes hierarchy
    ':Quatevik_Up_Ops()
    '    :Quatevik_Up_Ops_CRT()
    '        :Quatevik_Up_Ops_UPG()
    '            :Quatevik_Up_Ops_DEL()
#End Region

#Region "Quatevik Up Operations Classes"
    ''' <summary>
    ''' Holds the op list read from a package's /up.xml part, the package file name and the folder
    ''' the ops are deployed into. The package name is also passed to each op so it can read or
    ''' store file entries.
    ''' </summary>
    Public Class Quatevik_Up
        'Object List & Variables
        'Var: Given ops ( ':Quatevik_Up_Ops' ) stored at runtime, ready to be used.
        Protected lst_oOps As List(Of Quatevik_Up_Ops)
        'Var: Targeted file for ops to be deployed on the system.
        Protected sFilename As String
        'Var: Ops destination directory.
        Protected sPath As String
#Region "Accessors"
        'setFileName():Boolean
        'Param: Byval sFile As String
        'On call:
        'checks if sFile is nothing or not.
        'If nothing, returns False.
        'If not, sFilename becomes the given name.
        'Returns True in other cases.
        Public Function setFileName(ByRef sFile As String) As Boolean
            If sFile Is Nothing Then Return False
            ' Only Nothing is rejected. An empty or blank name is stored, and load and save then
            ' return False.
            sFilename = sFile
            Return True
        End Function
        'setPath():Boolean
        'Param: ByVal sWay As String
        'On call:
        'Returns False if sWay is nothing.
        'If not, sPath becomes the given Way.
        'Returns True in other cases.
        Public Function setPath(ByRef sWay As String) As Boolean
            If IsNothing(sWay) Then Return False
            sPath = sWay
            Return True
        End Function
        'setOp():Boolean
        'Param: ByVal nNumber As Integer, ByVal oOp As Quatevik_Up_Ops
        'On call:
        'if nNumber is nothing, nothing is done.
        'if nNumber is lesser than 0, nothing is done.
        'if nNumber is higher or equal to the count of ops, nothing is done.
        'if oOp is nothing, nothing is done.
        'overwrites the op at the nNumber position in the list by oObj.
        'nothing odd with nNumber, nothing happens, returns False.
        'If not, The oOp down is put in the oOps list at the nNumber position.
        'Returns True in other cases.
        Public Function setOp(ByVal nNumber As Integer, ByRef oOp As Quatevik_Up_Ops) As Boolean
            If IsNothing(nNumber) Then Return False
            If nNumber < 0 Then Return False
            ' Valid indexes run from 0 to Count - 1, so with 3 ops index 3 is refused. setOp only
            ' replaces; use addOp to append.
            If nNumber >= lst_oOps.Count Then Return False
            If IsNothing(oOp) Then Return False
            lst_oOps(nNumber) = oOp
            Return True
        End Function
        'addOp():Boolean
        'Param: Byval oOp As Quatevik_Up_Ops
        'On call:
        'Adds the given &oOp to the lstoOps List.
        'If oOp is nothing, returns false, else returns true.
        Public Function addOp(ByRef oOp As Quatevik_Up_Ops) As Boolean
            If IsNothing(oOp) Then Return False
            lst_oOps.Add(oOp)
            Return True
        End Function
        'delOp()
        'Param: Byval nNumber As Integer
        'On call:
        'Deletes the op from the list, in a standard way.
        'Besides needed checking such as: nothing, a positive integer(nNumber)...
        Public Function delOp(ByVal nNumber As Integer) As Boolean
            If IsNothing(nNumber) Then Return False
            If nNumber < 0 Then Return False
            If nNumber >= lst_oOps.Count Then Return False
            lst_oOps.RemoveAt(nNumber)
            Return True
        End Function
        'clearOps()
        'Param: No Param
        'On call:
        'Deletes all Ops stored in the Quatevik_Up.
        Public Function clearOps() As Boolean
            ' Returns False when the list is already empty, so False here does not mean the clear
            ' failed.
            If lst_oOps.Count = 0 Then Return False
            lst_oOps.Clear()
            Return True
        End Function
        'getFileName():String
        'Param: No param
        'On call:
        'Should returns the name of the file.
        'By some failure, might return nothing.
        Public Function getFileName() As String
            Return sFilename
        End Function
        'getPath():String
        'Param: No param
        'On call:
        'returns the path of the file (whatever it might be).
        Public Function getPath() As String
            Return sPath
        End Function
        'getOp():Quatevik_Up_Ops
        'Param: ByVal nNumber As Integer
        'On call:
        'Returns the already converted Quatevik_Op_* at nNumber index In lstoOps list.
        Public Function getOp(ByVal nNumber As Integer) As Quatevik_Up_Ops
            If IsNothing(nNumber) Then Return Nothing
            If nNumber < 0 Then Return Nothing
            ' Out-of-range indexes return Nothing instead of throwing, so callers must check the
            ' result.
            If nNumber >= lst_oOps.Count Then Return Nothing
            Return lst_oOps(nNumber)
        End Function
        'getLstOps():List(of Quatevik_Up_Ops)
        'Param: Byval sType as String
        'On call:
        'Return a list, extracted from lst_oOps, containing only ops of the given type.
        Public Function getLstOps(ByVal sType As String) As List(Of Quatevik_Up_Ops)
            Return getSubLstType(lst_oOps, sType)
        End Function
        'getOpsCount():Integer.
        'Param: No param.
        'On call:
        'returns the count of ops stored in the Quatevik_Up.
        Public Function getOpsCount() As Integer
            Return lst_oOps.Count
        End Function
#End Region
#Region "UP File Operations"
        'load():Boolean
        'Param: No param.
        'On call:
        'clear lstOps from previous stored ops.
        'Try to check if the file stated in sFileName exist.
        'open & load the file & look for the up.xml part.
        'loads oXML with the value of the found up.xml file content & checks.
        'read xml until found in xml the corresponding operation.
        'Add the found operation into the plist list.
        'return True in other case.
        Public Function load(Optional ByRef PG_UI As ProgressBar = Nothing) As Boolean
            'Load the UP file and check it content!
            If Trim(sFilename) = "" Then Return False
            ' Exceptions are passed on here, so an unreadable package or malformed XML throws from
            ' Package.Open or oXML.Load to the caller.
            If IO.File.Exists(sFilename) = False Then Return False
            Dim oZPK As Package
            oZPK = Package.Open(sFilename, FileMode.Open, FileAccess.Read)
            Try
            'opens the file.
            If oZPK.PartExists(New Uri("/up.xml", UriKind.Relative)) = False Then
                ' Every early exit closes the package before returning. Any new check added here
                ' must do the same, or the file stays open.
                oZPK.Close()
                Return False
            End If
            'did the file have the needed section?
            Dim oP As PackagePart = oZPK.GetPart(New Uri("/up.xml", UriKind.Relative))
            'loads the file
            Dim oXE As XmlElement
            Dim oXML As XmlDocument = New XmlDocument()
            'creates the reading structure for the file.
            oXML.Load(oP.GetStream)
            'loads the xml.
            If oXML.HasChildNodes = False Then
                oZPK.Close()
                Return False
            End If
            'does it contains childnode?
            oXE = TryCast(oXML.FirstChild, XmlElement)
            If IsNothing(oXE) Then
                oZPK.Close()
                Return False
            End If
            'loads the first node.
            If oXE.Name <> "Quatevik_Up" Then
                oZPK.Close()
                Return False
            End If
            'is the name corresponding
            Dim oOp As Quatevik_Up_Ops
            'creates the Ops carrier.
            If oXE.GetElementsByTagName("Ops").Count <= 0 Then
                oZPK.Close()
                Return False
            End If
            'does the xml have the Ops tag?
            PGZero(PG_UI, oXE.GetElementsByTagName("Op").Count)
            'initilizes the progress bar.
            lst_oOps.Clear()
            'deletes previous stuff in the list.
            oXE = oXE.GetElementsByTagName("Op")(0)
            'reads the first Op.
            Do Until oXE Is Nothing
                ' Nodes for which getOPSObject returns Nothing are dropped, so the list can be
                ' shorter than the number of Op elements.
                oOp = getOPSObject(oXE)
                If (Not IsNothing(oOp)) Then lst_oOps.Add(oOp)
                PGPlus(PG_UI, 1)
                'add tge defined Ops to the Ops list.
                oXE = oXE.NextSibling()
                'next node!
            Loop
            PGZero(PG_UI, 100)
            'reset of the globaler.
            oZPK.Close()
            Return True
            Catch
                oZPK.Close()
                Throw
            End Try
        End Function
        'save():Boolean
        'Param: No Param.
        'On call:
        'stores the given list in the Quatevik_Up_file.
        Public Function save(Optional ByRef PG_UI As ProgressBar = Nothing) As Boolean
            If Trim(sFilename) = "" Then Return False
            'Creation of the xml that will store oOPs.
            Dim oXD As New XmlDocument
            Dim oRoot As XmlElement
            oRoot = oXD.CreateElement("Quatevik_Up")
            'Creation of the root of the XML file.
            oXD.AppendChild(oRoot)
            'Link the File Root to the Xml.
            oRoot = oXD.CreateElement("Ops")
            'Creation of the Operator List.
            oXD.FirstChild.AppendChild(oRoot)
            'recuperation of the xml document root.
            Dim nCpt As Integer = 0
            PGZero(PG_UI, lst_oOps.Count)
            Do While nCpt < lst_oOps.Count
                lst_oOps(nCpt).saveXML(oRoot, oXD)
                nCpt = nCpt + 1
            Loop
            'filling the xml document with op operator XML
            Dim oZPK As Package
            ' OpenOrCreate keeps the other parts already in the package, such as the file entries
            ' the ops read. Only /up.xml is rewritten.
            oZPK = Package.Open(sFilename, FileMode.OpenOrCreate, FileAccess.ReadWrite)
            Try
            'Creation/Loading/Opening of a zpk file.
            Dim oPART As PackagePart
            If oZPK.PartExists(New Uri("/up.xml", UriKind.Relative)) Then
                oPART = oZPK.GetPart(New Uri("/up.xml", UriKind.Relative))
            Else
                oPART = oZPK.CreatePart(New Uri("/up.xml", UriKind.Relative), System.Net.Mime.MediaTypeNames.Text.Xml, CompressionOption.Normal)
            End If
            Dim oS As IO.Stream
            'create the stream variable for the input of the xml data.
            oS = oPART.GetStream(IO.FileMode.Create, IO.FileAccess.Write)
            'positioning of the stream variable at the part wanted.
            oXD.Save(oS)
            'saving the datas in the document.
            PGZero(PG_UI, 100)
            oS.Close()
            oZPK.Close()
            Return True
            Catch
                oZPK.Close()
                Throw
            End Try
        End Function
        'doTasks():Boolean
        'Param: No Param.
        'On call:
        'Does all tasks of the lst_oOps list.
        'If there is no Ops, returns False.
        'Else, does a Loop wich does the doTasks() instruction of each ops, and Informs supplied convieniee.
        'Finally, gives back True as any task have been done.
        Public Function doTasks(Optional ByVal LAB_Info As Label = Nothing, Optional ByVal PG_UI As ProgressBar = Nothing) As Boolean
            Dim nCpt As Integer = 0
            Dim nMax As Integer = lst_oOps.Count
            If (nMax <= 0) Then Return False
            nCpt = 0
            PGZero(PG_UI, nMax)
            ' Ops run in list order, and a failed op is reported but does not stop the rest. The
            ' True result only means the list was not empty, not that every op succeeded.
            Do Until (nCpt = nMax)
                LABMsg(LAB_Info, lst_oOps(nCpt).getDesc & " : " & lst_oOps(nCpt).getTarget)
                If (lst_oOps(nCpt).doTask(getFileName, getPath)) Then
                    LABMsg(LAB_Info, "[DONE]" & lst_oOps(nCpt).getDesc & " : " & lst_oOps(nCpt).getTarget)
                Else
                    LABMsg(LAB_Info, "[FAILED]" & lst_oOps(nCpt).getDesc & " : " & lst_oOps(nCpt).getTarget)
                End If
                PGPlus(PG_UI, 1)
                nCpt = nCpt + 1
            Loop
            PGZero(PG_UI, 100)
            Return True
        End Function
        'undoTasks():Boolean
        Public Function undoTasks(Optional ByVal LAB_Info As Label = Nothing, Optional ByVal PG_UI As ProgressBar = Nothing) As Boolean
            Dim nCpt As Integer = 0
            Dim nMax As Integer = lst_oOps.Count
            If (nMax <= 0) Then Return False
            nCpt = 0
            PGZero(PG_UI, nMax)
            ' Undo runs in the same forward order as doTasks and also carries on past failures.
            Do Until (nCpt = nMax)
                LABMsg(LAB_Info, lst_oOps(nCpt).getDesc & " : " & lst_oOps(nCpt).getTarget)
                If (lst_oOps(nCpt).undoTask(getFileName, getPath)) Then
                    LABMsg(LAB_Info, "[DONE]" & lst_oOps(nCpt).getDesc & " : " & lst_oOps(nCpt).getTarget)
                Else
                    LABMsg(LAB_Info, "[FAIL]" & lst_oOps(nCpt).getDesc & " : " & lst_oOps(nCpt).getTarget)
                End If
                PGPlus(PG_UI, 1)
                nCpt = nCpt + 1
            Loop
            PGZero(PG_UI, 100)
            Return True
        End Function
#End Region
        'empty constructor...
        Public Sub New()
            ' Fields start non-null so the accessors and Count work before any file is loaded.
            lst_oOps = New List(Of Quatevik_Up_Ops)
            sFilename = ""
            sPath = ""
        End Sub
        Public Sub New(ByVal sFile As String, ByVal sDepPath As String)
            lst_oOps = New List(Of Quatevik_Up_Ops)
            sFilename = ""
            sPath = ""
            setFileName(sFile)
            ' The result of load is not checked. A missing or invalid package leaves an empty op
            ' list, and an exception from load escapes the constructor. load does not use sPath,
            ' so setting it afterwards is fine.
            load()
            setPath(sDepPath)
        End Sub
    End Class
#End Region
End Namespace
