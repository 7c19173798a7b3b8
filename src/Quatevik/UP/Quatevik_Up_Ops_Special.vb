' An operation whose type code is kept as free text; getOPSObject uses it for any Type value other
' than the three known codes. It also carries a description, set only through the constructors or
' setDescription and never read from XML.
Namespace Quatevik.UP
Public Class Quatevik_Up_Ops_Special
	Inherits Quatevik_Up_Ops
	#Region "Attributes" 
	Protected sType As String = ""
	Protected sDesc As String = ""
	#End Region

	#Region "Setter"
	
	Public Function setType(ByVal sTypeOp As String) As boolean
		If IsNothing(sTypeOp) Then
			Return False
		End If
		sType = stypeOp
		Return True
	End Function
		
	Public Function setDescription(ByVal sDescription As String) As boolean
		If IsNothing(sDescription) Then
			Return False
		End If
		sDesc = sDescription
		Return True
	End Function
	#End Region

	#Region "Getter"
	
	Public overrides function getDesc() as string
		Return sDesc
	End function
	
	Public overrides function getTypeOP() as string
		return sType
	End Function
	#End Region
	
	#Region "XML"
	''' <summary>
	''' Type is copied from the attribute when present, but the return value reflects only whether a
	''' TGT element was found.
	''' </summary>
	Public overrides function loadXML(ByRef oOP As System.Xml.XmlElement ) as boolean
		If IsNothing(oOP) Then
			Return False
		End If
		
		Dim oTypeAttribute As System.Xml.XmlAttribute = oOP.Attributes.GetNamedItem("Type")
		If Not IsNothing(oTypeAttribute) then
			If Not IsNothing(oTypeAttribute.Value) Then
				setType(oTypeAttribute.Value)
			End if
		
		End If
		
		Return getTargetXML(oOP)
	End function
	#End Region
	
	#Region "Constructors"
	
	Public Sub New()
		Call MyBase.New()
	End Sub
	
	Public Sub New(ByVal sTarget As String)
		Call MyBase.New(sTarget)
	End Sub
	''' <summary>
	''' No base constructor is named, so the parameterless one runs and the target stays empty.
	''' </summary>
	Public Sub New(ByVal sTypeValue As String,ByVal sDescription As String)
		setType(sTypeValue)
		setDescription(sDescription)
	End Sub
	
	
	Public Sub New(ByVal sTypeValue As String,ByVal sDescription As String,ByVal sTarget As String)
		Call MyBase.New(sTarget)
		setType(sTypeValue)
		setDescription(sDescription)
	End Sub
	
	''' <summary>
	''' The base constructor already calls this override, but VB runs this class's field
	''' initialisers after the base call, which resets sType to empty. The second loadXML restores
	''' it.
	''' </summary>
	Public Sub New(ByRef oOP As System.Xml.XmlElement )
		Call MyBase.New(oOP)
		loadXML(oOP)
	end sub
	
	
	#End Region
	
End Class
End Namespace
