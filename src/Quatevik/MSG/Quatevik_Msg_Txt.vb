' Holds one text in one language. saveXML adds it to a caller's element as a Txt element with a
' Lang attribute and the text as its content. The setters refuse null and keep the previous value.
Option Strict On
Imports VB = Microsoft.VisualBasic

Imports System
Imports System.Xml
Namespace Quatevik.MSG
Public Class Quatevik_Msg_Txt

    Protected sLang As String = ""
    Protected sText As String = ""

    Public Function setLanguage(ByVal sLanguage As String) As Boolean

        ' A null language is refused. An empty one is accepted.
        If IsNothing(sLanguage) = True Then Return False
        sLang = sLanguage
        Return True

    End Function

    Public Function setText(ByVal sStr As String) As Boolean

        If IsNothing(sStr) = True Then Return False
        sText = sStr
        Return True

    End Function


    Public Function getLanguage() As String
        Return sLang
    End Function

    Public Function getText() As String
        Return sText
    End Function

    ' #Save to XML
    Public Function saveXML(ByRef oElement As XmlElement, ByRef oXml As XmlDocument) As Boolean

        Dim oTxtElement As XmlElement
        Dim oNode As XmlNode

        If IsNothing(oElement) = True Then Return False
        If IsNothing(oXml) Then Return False

        oTxtElement = oXml.CreateElement("Txt")

        ' The attribute is created with no namespace and is then attached to the new element.
        oNode = oXml.CreateNode(XmlNodeType.Attribute, "Lang", Nothing)
        oNode.Value = sLang
        oTxtElement.Attributes.Append(CType(oNode, XmlAttribute))

        ' Storing the text as a text node lets the XML writer escape characters such as "<" when
        ' the document is saved.
        oNode = oXml.CreateNode(XmlNodeType.Text, "Txt", Nothing)
        oNode.Value = sText
        oTxtElement.AppendChild(oNode)

        ' The new element is added under the caller's element. Writing the document to disk is
        ' left to the caller.
        oElement.AppendChild(oTxtElement)

        Return True

    End Function

    ' #Constructor
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The setter results are ignored, so a null argument leaves that field as "".
    ''' </summary>
    Public Sub New(ByVal sLanguage As String, Optional ByVal sStr As String = "")

        setLanguage(sLanguage)
        setText(sStr)

    End Sub

End Class
End Namespace
