' Holds one column definition: its lookup name, deploy name, key kind, foreign path, value-type
' code, nullability, default value, comment and owning table. The row's path joins the module
' name, table name and lookup name with dots, taking the first two from the parent table. A row
' must therefore be attached with setTable before path checks or original-row lookups can reach
' past itself. The setters validate input and return False without changing the field, while
' loadXML copies values straight in. saveXML writes them under the same attribute and element
' names that loadXML reads.
Option Explicit On
Namespace Quatevik.DTB
    Public Class Quatevik_DTB_Row
#Region "Attributes"
        ''' <summary>
        ''' sTrueName is the name used by lookups and in getPath; sName is kept separately and
        ''' written as the deploy_name attribute.
        ''' </summary>
        Protected sTrueName As String = New String("")
        Protected sName As String = New String("")
        ''' <summary>
        ''' Through setKeyType, sKey only ever holds "", "primary", "unique", "foreign" or "other",
        ''' but loadXML stores whatever the key attribute contains.
        ''' </summary>
        Protected sKey As String = New String("")
        Protected sForeign As String = New String("")
        Protected sValueType As String = New String("")
        Protected bNullable As Boolean = False
        Protected sDefaultValue As String = New String("")
        ''' <summary>
        ''' While this is Nothing, the module and table names are "" and path checks match only the
        ''' row itself.
        ''' </summary>
        Protected oParentTable As Quatevik_DTB_Table = Nothing
        Protected sComment As String = New String("")
#End Region
#Region "Attributes Getters"
        Public Function getTrueName() As String
            Return sTrueName : End Function
        Public Function getName() As String
            Return sName : End Function
        Public Function getKeyProperty() As String
            Return sKey : End Function
        Public Function getForeignPath() As String
            Return sForeign : End Function
        Public Function getValueType() As String
            Return sValueType : End Function
        Public Function isNullable() As Boolean
            Return bNullable : End Function
        Public Function getDefaultValue() As String
            Return sDefaultValue : End Function
        Public Function getTableName() As String
            If (IsNothing(oParentTable)) Then Return ""
            Return oParentTable.getTrueName
        End Function
        Public Function getParentTable() As Quatevik_DTB_Table
            Return oParentTable : End Function
        Public Function getModuleName() As String
            If (IsNothing(oParentTable)) Then Return ""
            Return oParentTable.getModuleName
        End Function
        Public Function getPath() As String
            ' Without a parent table, a row named id has the path "..id"; under module m and table
            ' t it is "m.t.id".
            Return getModuleName() + "." + getTableName() + "." + getTrueName() : End Function
        Public Function getListOfDependantPaths() As List(Of String)
            Return Nothing
        End Function
        Public Function getListOfDependantRows() As List(Of Quatevik_DTB_Row)
            Return Nothing
        End Function
        ''' <summary>
        ''' An empty foreign path gives Nothing, and a foreign path equal to the row's own path
        ''' gives the row itself. setForeignDependancy rejects the own path, but loadXML can still
        ''' set it. Any other path is resolved by the parent table's getColumnsFromPath.
        ''' </summary>
        Public Function getOriginalRow() As Quatevik_DTB_Row
            If (NoSpace(getForeignPath()) = "") Then Return Nothing
            If (getPath() = getForeignPath()) Then Return Me
            If IsSomething(oParentTable) Then Return oParentTable.getColumnsFromPath(getForeignPath())
            Return Nothing
        End Function
        Public Function getComment() As String
            Return sComment : End Function
#End Region
#Region "Attributes Setters"
        Public Function setTrueName(ByVal sTN As String) As Boolean
            If IsNothing(sTN) Then Return False
            If NoSpace(sTN) = "" Then Return False
            sTrueName = sTN
            Return True
        End Function
        Public Function setName(ByVal sN As String) As Boolean
            If IsNothing(sN) Then Return False
            If NoSpace(sN) = "" Then Return False
            sName = sN
            Return True
        End Function
        Public Function setKeyType(ByVal sStr As String) As Boolean
            If IsNothing(sStr) Then Return False
            ' Matching is exact and case-sensitive, so "Primary" returns False and leaves sKey as
            ' it was.
            If sStr.Equals("") Then sKey = "" : Return True
            If sStr.Equals("primary") Then sKey = "primary" : Return True
            If sStr.Equals("unique") Then sKey = "unique" : Return True
            If sStr.Equals("foreign") Then sKey = "foreign" : Return True
            If sStr.Equals("other") Then sKey = "other" : Return True
            Return False
        End Function
        ''' <summary>
        ''' Three checks run in order: the path must be well formed, must name a row that this row
        ''' or its parent table recognises, and must not be the row's own path. The stored value is
        ''' NoSpace of the input, and sStr is not changed despite being ByRef.
        ''' </summary>
        Public Function setForeignDependancy(ByRef sStr As String) As Boolean
            If (Not IsWellFormedDependancy(sStr)) Then Return False
            If (Not isPathRowExists(sStr)) Then Return False
            If NoSpace(sStr) = getPath() Then Return False
            sForeign = NoSpace(sStr)
            Return True
        End Function
        Public Function setValuetype(ByVal sStr As String) As Boolean
            If IsNothing(sStr) Then Return False
            If sStr.Equals("b") Then sValueType = "b" : Return True
            If sStr.Equals("n") Then sValueType = "n" : Return True
            If sStr.Equals("x") Then sValueType = "x" : Return True
            If sStr.Equals("dt") Then sValueType = "dt" : Return True
            If sStr.Equals("l") Then sValueType = "l" : Return True
            ' Any text starting with a lowercase s is accepted and stored whole, so "s64" and "sX"
            ' pass; the fixed codes above must match exactly.
            If sStr.StartsWith("s") Then sValueType = sStr : Return True
            Return False
        End Function
        Public Function setNullable(ByVal bValue As Boolean) As Boolean
            If IsNothing(bValue) Then Return False
            bNullable = bValue
            Return True
        End Function
        Public Function setDefaultValue(ByVal sStr As String) As Boolean
            If IsNothing(sStr) Then Return False
            sDefaultValue = sStr
            Return True
        End Function
        ''' <summary>
        ''' Only this row's back-reference is set, and no call is made on oTable.
        ''' </summary>
        Public Function setTable(ByRef oTable As Quatevik_DTB_Table) As Boolean
            If IsNothing(oTable) Then Return False
            oParentTable = oTable
            Return True
        End Function
        Public Function setComment(ByVal sStr As String) As Boolean
            If IsNothing(sStr) Then Return False
            sComment = sStr
            Return True
        End Function
#End Region
#Region "Methods"
#Region "LoadSave XML"
        Public Function loadXML(ByRef oNode As Xml.XmlElement) As Boolean
            Dim oElemens As Xml.XmlNodeList
            Dim oElement As Xml.XmlElement
            If (IsNothing(oNode)) Then Return False
            ' Attribute values bypass the setters' checks, and GetAttribute gives "" for a missing
            ' attribute, so an absent name leaves sTrueName empty.
            sTrueName = oNode.GetAttribute("name")
            sName = oNode.GetAttribute("deploy_name")
            sKey = oNode.GetAttribute("key")
            sForeign = oNode.GetAttribute("foreign")
            sValueType = oNode.GetAttribute("type")
            ' Boolean.TryParse sets bNullable to False when the attribute is missing or not a
            ' boolean, so an earlier value is not kept. The "True" or "False" written by saveXML
            ' parses back.
            Boolean.TryParse(oNode.GetAttribute("isnullable"), bNullable)
            ' GetElementsByTagName searches all descendants and only the first match is read.
            ' Unlike the attributes, the default value and comment pass through NoSpace.
            oElemens = oNode.GetElementsByTagName("DefaultValue")
            If Not IsNothing(oElemens) Then
                If oElemens.Count > 0 Then
                    oElement = CType(oElemens(0), Xml.XmlElement)
                    sDefaultValue = NoSpace(oElement.InnerText)
                End If
            End If
            oElemens = oNode.GetElementsByTagName("Comment")
            If Not IsNothing(oElemens) Then
                If oElemens.Count > 0 Then
                    oElement = CType(oElemens(0), Xml.XmlElement)
                    sComment = NoSpace(oElement.InnerText)
                End If
            End If
            Return True
        End Function
        ''' <summary>
        ''' A new Row element is appended under oParent on every call, so saving twice gives two
        ''' elements. The DefaultValue and Comment children are written even when empty.
        ''' </summary>
        Public Function saveXML(ByRef oParent As Xml.XmlElement, ByRef oXML As Xml.XmlDocument) As Boolean
            Dim oAtt As Xml.XmlAttribute
            Dim oChild As Xml.XmlElement
            Dim oElement As Xml.XmlElement
            If (IsNothing(oParent)) Then Return False
            If (IsNothing(oXML)) Then Return False
            oElement = oXML.CreateElement("Row")
            oParent.AppendChild(oElement)
            oAtt = oXML.CreateAttribute("name")
            oAtt.Value = getTrueName()
            oElement.Attributes.Append(oAtt)
            oAtt = oXML.CreateAttribute("deploy_name")
            oAtt.Value = getName()
            oElement.Attributes.Append(oAtt)
            oAtt = oXML.CreateAttribute("key")
            oAtt.Value = getKeyProperty()
            oElement.Attributes.Append(oAtt)
            oAtt = oXML.CreateAttribute("foreign")
            oAtt.Value = getForeignPath()
            oElement.Attributes.Append(oAtt)
            oAtt = oXML.CreateAttribute("type")
            oAtt.Value = getValueType()
            oElement.Attributes.Append(oAtt)
            oAtt = oXML.CreateAttribute("isnullable")
            oAtt.Value = isNullable().ToString()
            oElement.Attributes.Append(oAtt)
            oChild = oXML.CreateElement("DefaultValue")
            oElement.AppendChild(oChild)
            oChild.InnerText = getDefaultValue()
            oChild = oXML.CreateElement("Comment")
            oElement.AppendChild(oChild)
            oChild.InnerText = getComment()
            Return True
        End Function
#End Region
        ''' <summary>
        ''' The row's own path is compared locally first, after NoSpace; any other path goes
        ''' unchanged to the parent table. Without a parent, only the own path counts.
        ''' </summary>
        Public Function isPathRowExists(ByVal sPath As String) As Boolean
            If IsNothing(sPath) Then Return False
            If NoSpace(sPath) = getPath() Then Return True
            If IsNothing(oParentTable) Then Return False
            Return oParentTable.isPathRowExists(sPath)
        End Function
#End Region
#Region "Functions"
        Public Overridable Function getLayout() As LAY_QUATEVIK_DTB_Column_editor
            Return New LAY_QUATEVIK_DTB_Column_editor(Me)
        End Function
        ''' <summary>
        ''' Every code listed here is accepted by setValuetype: b, n, l, dt and x match exactly, and
        ''' the s-prefixed sizes, sX included, pass the StartsWith test.
        ''' </summary>
        Public Overridable Function getAviableType() As List(Of String)
            Dim lst As New List(Of String)
            lst.Add("b")    '   Bool
            lst.Add("n")    '   Semple Numeric
            lst.Add("l")    '   Long Numeric
            lst.Add("dt")   '   Date Time
            lst.Add("x")    '   Currency
            lst.Add("x")    '   Pourcentrage
            lst.Add("s8")   '   String of 8 max char
            lst.Add("s16")
            lst.Add("s32")
            lst.Add("s64")
            lst.Add("s128")
            lst.Add("s256")
            lst.Add("s512")
            lst.Add("s1024")
            lst.Add("sX")   '   String of un-assured amount of chars
            Return lst
        End Function
#End Region
#Region "Constructors"
        Public Sub New()

        End Sub
        ''' <summary>
        ''' The result of loadXML is discarded, so a Nothing node leaves the same defaults as the
        ''' empty constructor: empty strings, not nullable and no parent table.
        ''' </summary>
        Public Sub New(ByRef oNode As Xml.XmlElement)
            loadXML(oNode)
        End Sub
#End Region
    End Class
End Namespace
