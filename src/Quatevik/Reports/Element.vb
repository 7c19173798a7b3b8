' Abstract base for a report element that holds a name and a list of tags, where a tag's number is
' its position in that list. Subclasses fill in the replaceTag overload that takes a number, and
' writeDocx, which adds the element under a parent node of an XmlDocument. The base versions of
' both return False. The string overload of replaceTag turns the name into a number, so a subclass
' that overrides only the numeric version handles both.
Imports Quatevik
Imports System.Xml

Namespace Quatevik.Reports
MustInherit	Public Class Element

	Protected sName 		As String 		= ""
    ''' <summary>
    ''' Tags are only ever added, never removed, so a number given out by AddTag stays valid.
    ''' </summary>
    Protected lst_sTags     As List(Of String) = New List(Of String)
    
    '------------------------------------------------------------------------------
    '-------------------------- Partie publique -----------------------------------
    '------------------------------------------------------------------------------
    Public Function getTagNumber(ByVal sTag As String) As Integer
        ' Find answers -3 for an unknown tag, a number outside the list.
        Return Find(sTag,lst_sTags)
    End Function
    
    Public Function getTagName(ByVal nNumberOfOurTag As Integer) As String
        Dim sBof As String = ""
        ' Any number outside 0 to Count minus one returns an empty string, not an exception.
        If nNumberOfOurTag < lst_sTags.Count And nNumberOfOurTag >= 0 Then sBof = lst_sTags(nNumberOfOurTag)
        Return sBof
    End Function
    
    Public Function getNumberOfTag() As Integer
        Return lst_sTags.Count
    End Function
    
	Public Function getName() As String                         
		Return sName                                                
	End Function
	
	Public Function AddTag(ByVal sTag As String) As Integer
		Dim nResult As Integer = -1
		If IsNothing(sTag) 								Then Return ERROR_NOTHING
		If NoSpace(sTag) = ""                             Then Return ERROR_DEFAULT 
		nResult = -1
		
		nResult = Find(sTag,lst_sTags)
		' A tag that Find already locates is not added again; its existing number is returned, so
		' duplicates keep one position.
		If (nResult < 0) Then lst_sTags.Add(sTag) : nResult = lst_sTags.Count - 1
		
		Return nResult 
	End Function
	
    '------------------------------------------------------------------------------
    '-------------------------- Partie privée -------------------------------------
    '------------------------------------------------------------------------------
	Protected Function setName(ByVal sNewName As String) As Boolean
		If IsNothing(sNewName)                     Then Return False
		sName = sNewName
		Return True
	End Function

    '------------------------------------------------------------------------------
    '-------------------------- Partie protégée -----------------------------------
    '------------------------------------------------------------------------------
	Public Overridable Function replaceTag(ByVal nTag As Integer,ByVal sValue As String) As Boolean
		Return False
	End Function
	
	Public Overridable Function replaceTag(ByVal sTag As String,ByVal sValue As String) As Boolean
		' An unknown tag reaches the numeric overload with Find's negative result.
		Return replaceTag(getTagNumber(sTag),sValue)
	End Function

	Public Overridable Function writeDocx(ByRef oParentNode As XmlElement,ByRef oDoc As XmlDocument) As Boolean
		Return False
	End Function
End Class
End Namespace
