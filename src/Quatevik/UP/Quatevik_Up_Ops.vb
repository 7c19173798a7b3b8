' Base for the operations listed in an update package, each keeping one target string. saveXML
' writes an Op element whose Type attribute comes from getTypeOP, with a TGT child under it.
' loadXML and the XML constructor read that TGT text back. Subclasses supply the type code and
' override doTask and undoTask, whose base versions only check their arguments.
Namespace Quatevik.UP
Public MustInherit Class Quatevik_Up_Ops
	
	#Region "Attributes" 
	'TGT  SRC  SVD
	Protected sTGT As String = ""
	#End Region

	#Region "Setter"
	Public Function setTarget(ByVal sTarget As String) As Boolean
		If IsNothing(sTarget) Then
			Return False
		End If
		sTGT = sTarget
		Return True
	End Function
	#End Region

	#Region "Getter"
	Public Function getTarget() As String
		Return sTGT
	End Function
	Public Overridable Function getDesc() as string
		Return ""
	End Function
	
	''' <summary>
	''' The base gives an empty type, so saving an operation that does not override this writes
	''' Type="".
	''' </summary>
	Public Overridable Function getTypeOP() As String
		Return new string ("")
	End Function
	#End Region 

	#Region "XML"
	
	Protected Function addTGTXML(ByRef oParent As System.Xml.XmlElement, ByRef oXml As System.Xml.XmlDocument) As Boolean
		If IsNothing(oParent) Then
			Return False
		End If
		If IsNothing(oXml) Then
			Return False
		End If
		Dim oXmlElement As System.Xml.XmlElement = oXml.CreateElement(QUATEVIK_UP_TGT_TAG)
		' The target goes in as a text node, so the document escapes markup characters when it is
		' saved.
		Dim oXmlData As System.Xml.XmlNode = oXml.CreateNode(Xml.XmlNodeType.Text,QUATEVIK_UP_TGT_TAG,Nothing)
		oXmlData.Value = sTGT
		oXmlElement.AppendChild(oXmlData)
		oParent.AppendChild(oXmlElement)
		Return True
	End Function
		
	''' <summary>
	''' GetElementsByTagName searches all descendants and the first TGT found is used, with its text
	''' trimmed. Without any TGT, the target is left unchanged and False is returned.
	''' </summary>
	Protected Function getTargetXML(ByRef oParent As System.Xml.XmlElement) As boolean 
		If IsNothing(oParent) Then
			Return False
		End If
		If oParent.GetElementsByTagName(QUATEVIK_UP_TGT_TAG).Count = 0 Then
			Return False
		End If
		
		Dim oElementTGT As System.Xml.XmlElement = DirectCast(oParent.GetElementsByTagName(QUATEVIK_UP_TGT_TAG)(0),System.Xml.XmlElement)
		Return setTarget(trim(oElementTGT.InnerText))
	End Function
	
	Protected Function createXML(ByRef oParent As System.Xml.XmlElement, ByRef oXml As System.Xml.XmlDocument,ByVal sType as string) As boolean 
		Dim oElement As System.Xml.XmlElement = Nothing
		Dim oAttribute As System.Xml.XmlAttribute = Nothing
		If IsNothing(oParent) Then
			Return False
		End If
		If IsNothing(oXml) Then
			Return False
		End If
		
		If IsNothing(sType) Then
			Return False
		End If
		
		oElement = oXml.CreateElement(QUATEVIK_UP_OP_TAG)
		oAttribute = oXml.CreateAttribute("Type")
		oAttribute.Value = sType
		oElement.Attributes.Append(oAttribute)
		oParent.AppendChild(oElement)
		
		Return True
	End Function
	
	Public Overridable Function saveXML(ByRef oParent As System.Xml.XmlElement, ByRef oXml As System.Xml.XmlDocument) As Boolean
		If Not createXML(oParent,oXml,getTypeOP) Then
			Return False
		End If
		
		' createXML has just appended the new Op element, so LastChild is that element and the TGT
		' lands inside it, e.g. <Op Type="CRT"><TGT>target</TGT></Op>.
		Return addTGTXML(DirectCast(oParent.LastChild,System.Xml.XmlElement),oXml)
	End Function

	
	Public Overridable Function loadXML(ByRef oOP As System.Xml.XmlElement) As boolean
		If IsNothing(oOP) Then
			Return False
		End If
		Return getTargetXML(oOP)
	End Function
	#End Region
	
	#Region "Tasks"
	''' <summary>
	''' Returns False if either argument is Nothing and True otherwise; the base version does no
	''' work itself.
	''' </summary>
	Public Overridable Function doTask(ByVal sPackFileName as string,ByVal sPath As String) as boolean
		If IsNothing(sPath) Then
			Return False
		End If
		If IsNothing(sPackFileName) Then
			Return False
		End If
		Return True
		
	End Function
	
	Public Overridable Function undoTask(ByVal sPackFileName as string,ByVal sPath As String) as boolean
		If IsNothing(sPath) Then
			Return False
		End If
		If IsNothing(sPackFileName) Then
			Return False
		End If
		Return True
	End Function
	#End Region
	
	#Region "Constructors"
	
	Public Sub New()
		
	End Sub
	
	Public Sub New(ByVal sTarget As String)
		setTarget(sTarget)
	End Sub
	''' <summary>
	''' loadXML is overridable, so when a subclass is constructed this call runs the subclass's
	''' version.
	''' </summary>
	Public Sub New(ByRef oOP As System.Xml.XmlElement )
		loadXML(oOP)
	end sub
	
	#End Region
End Class
End Namespace
