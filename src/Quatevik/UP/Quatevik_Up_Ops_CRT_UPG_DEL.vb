Imports System.Xml
Imports System.IO
Imports System.IO.Packaging

Namespace Quatevik.UP
#Region "Creations and Updates Class"
    ''' <summary>
    ''' A creation op. SRC names the package entry to copy out, and TGT is the path under the
    ''' deployment folder to write it to. When TGT is blank, SRC is used as the relative target too.
    ''' </summary>
    Public Class Quatevik_Up_Ops_CRT
        Inherits Quatevik_Up_Ops
        'Variables
        'File source of the operation.
        Protected sCRT As String = ""
        'Accessors
        'setCreationPath(): Boolean
        'Param: ByVal sPath As String
        'On call: Checks if sPath is nothing.
        'if sPath is nothing: do nothing.
        'if not, set sPath into the creation location.
        'At the end: return false if value is nothing, true if any modification have been made.
        Public Function setCreationPath(ByVal sPath As String) As Boolean
            If IsNothing(sPath) Then Return False
            sCRT = sPath
            Return True
        End Function
        'getCreationPath(): String
        'Param: No param.
        'OnCall:
        'return the path set as the source file of the operation.
        Public Function getCreationPath() As String
            Return sCRT
        End Function
        'getDesc()
        'Param: No param
        'On call:
        'Gives the human-friendly description of the type of operation loaded
        Public Overrides Function getDesc() As String
            Return "Creation"
        End Function
        'getTypeOP()
        'Param: No param
        'on call:
        'gives the type of operation loaded
        Public Overrides Function getTypeOP() As String
            Return "CRT"
        End Function

        '### Save and Load XML file operation
        'Save()
        'Param: 
        'On call:
        Protected Function addCRTXML(ByRef oParent As XmlElement, ByRef oXml As XmlDocument) As Boolean
            'Checking Sub Params.
            If IsNothing(oParent) Then Return False
            If IsNothing(oXml) Then Return False
            'Variables
            Dim oNeo As XmlElement
            Dim oTNeo As XmlNode
            'Creating SRC Part
            oNeo = oXml.CreateElement("SRC")
            oTNeo = oXml.CreateNode(XmlNodeType.Text, "SRC", Nothing)
            oTNeo.Value = sCRT
            oNeo.AppendChild(oTNeo)
            'Link Part
            oParent.AppendChild(oNeo)
            Return True
        End Function
        'Load()
        'Param: 
        'On call:
        Protected Function getCreationXML(ByRef oParent As XmlElement) As Boolean
            'Checking Sub Params.
            If IsNothing(oParent) Then Return False
            ' Only the first SRC element below the op is read, and its text is trimmed. With no
            ' SRC the result is False and the creation path stays as it was.
            If oParent.GetElementsByTagName("SRC").Count = 0 Then Return False
            Dim [oN] As XmlElement
            [oN] = oParent.GetElementsByTagName("SRC")(0)
            Return setCreationPath(Trim([oN].InnerText))
        End Function
        'Save()
        'Param:
        'On call:
        Public Overrides Function saveXML(ByRef oParent As XmlElement, ByRef oXml As XmlDocument) As Boolean
            'Calling Super Sub
            If (createXML(oParent, oXml, Me.getTypeOP) = False) Then Return False
            'Creating specific part
            Return addTGTXML(oParent.LastChild, oXml) And addCRTXML(oParent.LastChild, oXml)
        End Function
        'Load()
        'Param:
        'On call:
        Public Overrides Function loadXML(ByRef oOP As XmlElement) As Boolean
            'Checking Sub Params.
            If IsNothing(oOP) Then Return False
            'Call Super Sub.
            Return getTargetXML(oOP) And getCreationXML(oOP)
        End Function
        'doTask()
        'Do the read operation.
        Public Overrides Function doTask(ByVal sPackFileName As String, ByVal sPath As String) As Boolean
            Dim sFileTarget As String = ""
            ' The base class checks run first, and a False from them stops before any path is
            ' built.
            If MyBase.doTask(sPackFileName, sPath) = False Then Return False
            If (Trim(getCreationPath()) = "") Then Return False
            ' A separator is added so that "C:\App" and "a.dll" give "C:\App/a.dll" rather than
            ' "C:\Appa.dll".
            If (sPath.EndsWith("/") = False) And (sPath.EndsWith("\") = False) Then sPath = sPath & "/"
            If (Trim(getTarget()) = "") Then
                ' For example, sPath "C:\App/" with SRC "bin\a.dll" and a blank TGT gives
                ' "C:\App/bin\a.dll", which the replace below turns into "C:/App/bin/a.dll".
                sFileTarget = sPath & Trim(getCreationPath())
            Else
                sFileTarget = sPath & Trim(getTarget())
            End If
            sFileTarget = Replace(sFileTarget, "\", "/")
            ' A TGT or SRC such as "..\..\x.dll" resolves outside sPath and is refused before any
            ' file is written.
            If Not isUnderPath(sPath, sFileTarget) Then Return False
            Return ZIP_Load(sPackFileName, sFileTarget, getCreationPath())
        End Function
        'isUnderPath()
        'Tells whether sFile resolves to a location inside the sBase folder.
        Private Shared Function isUnderPath(ByVal sBase As String, ByVal sFile As String) As Boolean
            Try
                ' A blank base is taken as the current directory.
                Dim sRoot As String = Path.GetFullPath(If(Trim(sBase) = "", ".", sBase))
                ' The trailing separator stops "C:\App" from matching a sibling such as
                ' "C:\AppData\x.dll". It also means the base folder itself does not count as
                ' inside.
                If Not sRoot.EndsWith(Path.DirectorySeparatorChar.ToString()) Then sRoot = sRoot & Path.DirectorySeparatorChar
                ' GetFullPath turns "/" into "\" and resolves ".." segments, so the prefix test
                ' sees the real location.
                Dim sFull As String = Path.GetFullPath(sFile)
                ' Case is ignored, following Windows path matching. This function is repeated as a
                ' private member in each op class, so any change must be made in all three.
                Return sFull.StartsWith(sRoot, StringComparison.OrdinalIgnoreCase)
            Catch ex As Exception
                ' Any path GetFullPath cannot handle, such as one with invalid characters, counts
                ' as outside.
                Return False
            End Try
        End Function
        'unTask()
        'Undo the read operation.
        Public Overrides Function undoTask(ByVal sPackFileName As String, ByVal sPath As String) As Boolean
            Dim sFileTarget As String = ""
            If MyBase.doTask(sPackFileName, sPath) = False Then Return False
            If (Trim(getCreationPath()) = "") Then Return False
            If (sPath.EndsWith("/") = False) And (sPath.EndsWith("\") = False) Then sPath = sPath & "/"
            If (Trim(getTarget()) = "") Then
                sFileTarget = sPath & Trim(getCreationPath())
            Else
                sFileTarget = sPath & Trim(getTarget())
            End If
            sFileTarget = Replace(sFileTarget, "\", "/")
            If Not isUnderPath(sPath, sFileTarget) Then Return False
            ' File.Delete does not throw when the file is already gone, so undoing a creation
            ' twice still returns True. Other IO errors propagate.
            File.Delete(sFileTarget)
            Return True
        End Function
        'Namespace.Constructors
        'Empty constructor.
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal sTarget As String)
            MyBase.New(sTarget)
        End Sub
        ''' <summary>
        ''' The creation source comes first, then the target, while the base constructor takes the
        ''' target alone.
        ''' </summary>
        Public Sub New(ByVal sCreation As String, ByVal sTarget As String)
            MyBase.New(sTarget)
            setCreationPath(sCreation)
        End Sub
        Public Sub New(ByRef oOP As XmlElement)
            MyBase.New(oOP)
            loadXML(oOP)
        End Sub
    End Class
    ''' <summary>
    ''' An update op. It works like a creation, plus SVD, the package entry that receives the file
    ''' being replaced so that undoTask can restore it.
    ''' </summary>
    Public Class Quatevik_Up_Ops_UPG
        Inherits Quatevik_Up_Ops_CRT
        'Variables
        'File source of the operation.
        Protected sSVD As String = ""
        'Accessors
        'setSavedPath(): Boolean
        'Param: ByVal sPath As String
        'On call: Checks if sPath is nothing.
        'if sPath is nothing: do nothing.
        'if not, set sPath into the Saved location.
        'At the end: return false if value is nothing, true if any modification have been made.
        Public Function setSavedPath(ByVal sPath As String) As Boolean
            If IsNothing(sPath) Then Return False
            sSVD = sPath
            Return True
        End Function
        'getSavedPath(): String
        'Param: No param.
        'OnCall:
        'return the path set as the source file of the operation.
        Public Function getSavedPath() As String
            Return sSVD
        End Function
        'getDesc()
        'Param: No param
        'On call:
        'Gives the human-friendly description of the type of operation loaded
        Public Overrides Function getDesc() As String
            Return "Update"
        End Function
        'getTypeOP()
        'Param: No param
        'on call:
        'gives the type of operation loaded
        Public Overrides Function getTypeOP() As String
            Return "UPG"
        End Function

        'Save()
        'Param: 
        'On call:
        Protected Function addSVDXML(ByRef oParent As XmlElement, ByRef oXml As XmlDocument) As Boolean
            'Checking Sub Params.
            If IsNothing(oParent) Then Return False
            If IsNothing(oXml) Then Return False
            'Variables
            Dim oNeo As XmlElement
            Dim oTNeo As XmlNode
            ''Creating SVD Part
            oNeo = oXml.CreateElement("SVD")
            oTNeo = oXml.CreateNode(XmlNodeType.Text, "SVD", Nothing)
            oTNeo.Value = sSVD
            oNeo.AppendChild(oTNeo)
            'Link Part
            oParent.AppendChild(oNeo)
            Return True
        End Function
        'Load()
        'Param: 
        'On call:
        Protected Function getSavedXML(ByRef oParent As XmlElement) As Boolean
            'Checking Sub Params.
            If IsNothing(oParent) Then Return False
            If oParent.GetElementsByTagName("SVD").Count = 0 Then Return False
            Dim [oN] As XmlElement
            [oN] = oParent.GetElementsByTagName("SVD")(0)
            Return setSavedPath(Trim([oN].InnerText))
        End Function
        'Save()
        'Param:
        'On call:
        Public Overrides Function saveXML(ByRef oParent As XmlElement, ByRef oXml As XmlDocument) As Boolean
            'Calling Super Sub
            If (createXML(oParent, oXml, Me.getTypeOP) = False) Then Return False
            'Creating specific part
            Return addTGTXML(oParent.LastChild, oXml) And _
            addCRTXML(oParent.LastChild, oXml) And _
            addSVDXML(oParent.LastChild, oXml)
        End Function
        'Load()
        'Param:
        'On call:
        Public Overrides Function loadXML(ByRef oOP As XmlElement) As Boolean
            'Checking Sub Params.
            If IsNothing(oOP) Then Return False
            'Call Super Sub.
            Return getTargetXML(oOP) And getCreationXML(oOP) And getSavedXML(oOP)
        End Function
        'doTask()
        'Do the write operation.
        Public Overrides Function doTask(ByVal sPackFileName As String, ByVal sPath As String) As Boolean
            Dim sTarget As String = ""
            If IsNothing(sPackFileName) Then Return False
            If IsNothing(sPath) Then Return False
            If (Trim(getCreationPath()) = "") Then Return False
            If (sPath.EndsWith("/") = False) And (sPath.EndsWith("\") = False) Then sPath = sPath & "/"
            If (Trim(getTarget()) = "") Then
                sTarget = sPath & Trim(getCreationPath())
            Else
                sTarget = sPath & Trim(getTarget())
            End If
            sTarget = Replace(sTarget, "\", "/")
            If Not isUnderPath(sPath, sTarget) Then Return False
            ' The backup must be taken before ZIP_Load, or it would hold the new content. A blank
            ' SVD skips the backup.
            If (Trim(getSavedPath()) <> "") Then ZIP_Save(sPackFileName, sTarget, Trim(getSavedPath()))
            Return ZIP_Load(sPackFileName, sTarget, getCreationPath())
        End Function
        'unTask()
        'Undo the read operation.
        Public Overrides Function undoTask(ByVal sPackFileName As String, ByVal sPath As String) As Boolean
            Dim sTarget As String = ""
            If IsNothing(sPackFileName) Then Return False
            If IsNothing(sPath) Then Return False
            ' The delete op undoes through here too, and it has a target but no creation path.
            If (Trim(getCreationPath()) = "") And (Trim(getTarget()) = "") Then Return False
            If (sPath.EndsWith("/") = False) And (sPath.EndsWith("\") = False) Then sPath = sPath & "/"
            If (Trim(getTarget()) = "") Then
                sTarget = sPath & Trim(getCreationPath())
            Else
                sTarget = sPath & Trim(getTarget())
            End If
            sTarget = Replace(sTarget, "\", "/")
            If Not isUnderPath(sPath, sTarget) Then Return False
            ' Undo copies the entry stored under SVD back over the target.
            Return ZIP_Load(sPackFileName, sTarget, Trim(getSavedPath))
        End Function
        'isUnderPath()
        'Tells whether sFile resolves to a location inside the sBase folder.
        Private Shared Function isUnderPath(ByVal sBase As String, ByVal sFile As String) As Boolean
            Try
                Dim sRoot As String = Path.GetFullPath(If(Trim(sBase) = "", ".", sBase))
                If Not sRoot.EndsWith(Path.DirectorySeparatorChar.ToString()) Then sRoot = sRoot & Path.DirectorySeparatorChar
                Dim sFull As String = Path.GetFullPath(sFile)
                Return sFull.StartsWith(sRoot, StringComparison.OrdinalIgnoreCase)
            Catch ex As Exception
                Return False
            End Try
        End Function
        'Namespace.Constructors
        'Empty constructor.
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal sTarget As String)
            MyBase.New(sTarget)
        End Sub
        Public Sub New(ByVal sCreation As String, ByVal sTarget As String)
            MyBase.New(sCreation, sTarget)
        End Sub
        Public Sub New(ByVal sCreation As String, ByVal sTarget As String, ByVal sSaved As String)
            MyBase.New(sCreation, sTarget)
            setSavedPath(sSaved)
        End Sub
        Public Sub New(ByRef oOP As XmlElement)
            MyBase.New(oOP)
            ' The Quatevik_Up_Ops_CRT constructor has already called loadXML, which dispatches to this
            ' class's override. The same element is read a second time here with the same result.
            loadXML(oOP)
        End Sub
    End Class
    ''' <summary>
    ''' A delete op. Only TGT and SVD are written and read; SRC is not part of its XML.
    ''' </summary>
    Public Class Quatevik_Up_Ops_DEL
        Inherits Quatevik_Up_Ops_UPG
        'getDesc()
        'Param: No param
        'On call:
        'Gives the human-friendly description of the type of operation loaded
        Public Overrides Function getDesc() As String
            Return "Delete"
        End Function
        'getTypeOP()
        'Param: No param
        'on call:
        'gives the type of operation loaded
        Public Overrides Function getTypeOP() As String
            Return "DEL"
        End Function
        'saveXML()
        'Param:
        'On call:
        Public Overrides Function saveXML(ByRef oParent As XmlElement, ByRef oXml As XmlDocument) As Boolean
            'Calling Super Sub
            If (createXML(oParent, oXml, Me.getTypeOP) = False) Then Return False
            'Creating specific part
            Return addTGTXML(oParent.LastChild, oXml) And _
            addSVDXML(oParent.LastChild, oXml)
        End Function
        'Load()
        'Param:
        'On call:
        Public Overrides Function loadXML(ByRef oOP As XmlElement) As Boolean
            'Checking Sub Params.
            If IsNothing(oOP) Then Return False
            'Call Super Sub.
            Return getTargetXML(oOP) And getSavedXML(oOP)
        End Function
        Public Overrides Function doTask(ByVal sPackFileName As String, ByVal sPath As String) As Boolean
            Dim sTarget As String = ""
            If IsNothing(sPackFileName) Then Return False
            If IsNothing(sPath) Then Return False
            ' Either path is enough here. An op built from XML gets its path from TGT, since SRC
            ' is never read for this type.
            If (Trim(Me.getCreationPath()) = "") And (Trim(Me.getTarget()) = "") Then Return False
            If (sPath.EndsWith("/") = False) And (sPath.EndsWith("\") = False) Then sPath = sPath & "/"
            If (Trim(Me.getTarget()) = "") Then
                sTarget = sPath & Trim(Me.getCreationPath())
            Else
                sTarget = sPath & Trim(Me.getTarget())
            End If
            sTarget = Replace(sTarget, "\", "/")
            If Not isUnderPath(sPath, sTarget) Then Return False
            ' The backup is taken before the delete, since afterwards there is nothing left to
            ' store. A blank SVD deletes without a backup.
            If (Trim(Me.getSavedPath()) <> "") Then ZIP_Save(sPackFileName, sTarget, Trim(Me.getSavedPath()))
            File.Delete(sTarget)
            Return True
        End Function
        'isUnderPath()
        'Tells whether sFile resolves to a location inside the sBase folder.
        Private Shared Function isUnderPath(ByVal sBase As String, ByVal sFile As String) As Boolean
            Try
                Dim sRoot As String = Path.GetFullPath(If(Trim(sBase) = "", ".", sBase))
                If Not sRoot.EndsWith(Path.DirectorySeparatorChar.ToString()) Then sRoot = sRoot & Path.DirectorySeparatorChar
                Dim sFull As String = Path.GetFullPath(sFile)
                Return sFull.StartsWith(sRoot, StringComparison.OrdinalIgnoreCase)
            Catch ex As Exception
                Return False
            End Try
        End Function
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal sTarget As String)
            MyBase.New(sTarget)
        End Sub
        Public Sub New(ByVal sTarget As String, ByVal sSaved As String)
            ' The creation path is passed as "", so the op is defined by its target and backup
            ' entry alone.
            MyBase.New("", sTarget, sSaved)
        End Sub
        Private Sub New(ByVal sCreation As String, ByVal sTarget As String, ByVal sSaved As String)
            MyBase.New(sCreation, sTarget)

        End Sub
        Public Sub New(ByRef oOP As XmlElement)
            ' No loadXML call is needed. The Quatevik_Up_Ops_CRT and Quatevik_Up_Ops_UPG constructors
            ' already call loadXML, which runs this class's override.
            MyBase.New(oOP)
        End Sub
    End Class
#End Region
End Namespace
