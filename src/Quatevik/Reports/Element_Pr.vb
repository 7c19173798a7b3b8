Imports System.Xml
Namespace Quatevik.Reports
''' <summary>
''' Report element PARAGRAPH with a default font. Usually short and written on a new line.
''' </summary>
''' <remarks></remarks>
Public Class Element_Pr
    Inherits Element
#Region " Declarations "
    ''' <summary>
    ''' Can hold [tag] placeholders that replaceTag substitutes.
    ''' </summary>
    Protected sText As String
    ''' <summary>
    ''' Stored by reference, as setFont does no copy: edits to this Style affect every element
    ''' sharing it. Nothing means no paragraph or run properties are written.
    ''' </summary>
    Protected oFont As Style
#End Region
#Region " Getters/Setters "
    ''' <summary>
    ''' Return Default font for this Element_Pr
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Possibly remove this function to rely on modifying font directly (pointer copie => low memory)</remarks>
    Public Function getFont() As Style
        Return oFont
    End Function
    Public Function getText() As String
        Return sText
    End Function
    ''' <summary>
    ''' Set this Element_Pr's default font (or cancel it if pointer is Nothing, Choice Pr formating)
    ''' </summary>
    ''' <param name="oStyle">Copy Style to give to the Element_Pr</param>
    ''' <returns>Success Status</returns>
    ''' <remarks>Possibly remove this function to rely on modifying font directly (pointer copie => low memory)</remarks>
    Public Function setFont(ByRef oStyle As Style) As Boolean
        oFont = oStyle
        Return True
    End Function
    ''' <summary>
    ''' Change this Element_Pr text's, using text formatting format.
    ''' </summary>
    ''' <param name="sTxt">New text</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function setText(ByVal sTxt As String) As Boolean
        If IsNothing(sTxt) Then Return False

        sText = sTxt
        Return True
    End Function

    ''' <summary>
    ''' For Text formatting
    ''' </summary>
    ''' <param name="nTag"></param>
    ''' <param name="sValue"></param>
    ''' <returns></returns>
    ''' <remarks>TEXT-unique</remarks>
    Public Overrides Function replaceTag(ByVal nTag As Integer, ByVal sValue As String) As Boolean
        If IsNothing(sValue) Then Return False

        ' nTag indexes lst_sTags. Every occurrence of that entry in square brackets is replaced:
        ' tag "Name" replaces all "[Name]". An out-of-range index returns False and leaves the
        ' text unchanged.
        If nTag < lst_sTags.Count And nTag >= 0 Then
            sText = Replace(sText, "[" & lst_sTags(nTag) & "]", sValue)
            Return True
        Else
            Return False
        End If
    End Function
    Public Overrides Function writeDocx(ByRef oParentNode As XmlElement, ByRef oDoc As XmlDocument) As Boolean
        Dim oCurrNode As XmlElement, oCurrRun As XmlElement, oText As XmlElement, oTextContent As XmlNode, nCounter As Integer = 0
        Dim lst_sLine As List(Of String)

        If IsNothing(oParentNode) Or IsNothing(oDoc) Then Return False

        ' One w:p per element. Paragraph properties must be written before any run is appended.
        oCurrNode = oDoc.CreateElement("w:p", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
        oParentNode.AppendChild(oCurrNode)
        If Not oFont Is Nothing Then oFont.writeDocx(oCurrNode, oDoc, False) 'Add paragraph-exclusive style
        lst_sLine = Quatevik_Tools.StrToLines(sText, True)

        Do While nCounter < lst_sLine.Count
            oCurrRun = oDoc.CreateElement("w:r", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
            oCurrNode.AppendChild(oCurrRun)
            ' Every run repeats the same run properties, so each line carries the full formatting.
            If Not oFont Is Nothing Then oFont.writeDocx(oCurrRun, oDoc, True)

            ' Lines after the first start with w:br inside the same paragraph, so they do not
            ' become new paragraphs.
            If nCounter > 0 Then 'Multi-line Elements handler
                Dim oBR As XmlElement
                oBR = oDoc.CreateElement("w:br", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oCurrRun.AppendChild(oBR)
            End If

            oText = oDoc.CreateElement("w:t", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
            oCurrRun.AppendChild(oText)
            ' The line is set as a text node value, so XmlDocument escapes characters like < and &
            ' on save.
            oTextContent = oDoc.CreateNode(XmlNodeType.Text, "w:t", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
            oText.AppendChild(oTextContent)
            oTextContent.Value = lst_sLine(nCounter)
            nCounter += 1 'Next line
        Loop
        Return True
    End Function
#End Region

#Region " New() "
    ''' <summary>
    ''' Create without specifying premade text
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        sText = "" : oFont = Nothing
    End Sub
    ''' <summary>
    ''' Create a new Element_Pr with a premade Text (does not support addText)
    ''' </summary>
    ''' <param name="sTxt">Text to add to this Element_Pr</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal sTxt As String)
        sText = "" : oFont = Nothing
        If Not IsNothing(sTxt) Then sText = sTxt
    End Sub
#End Region
End Class
End Namespace
