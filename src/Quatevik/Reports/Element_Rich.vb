Imports System.Xml
Namespace Quatevik.Reports
''' <summary>
''' Report element PARAGRAPH with highly customisable text format. Usually added onto Elemen_Graph, separated by external forces
''' </summary>
''' <remarks></remarks>
Public Class Element_Rich
    Inherits Element
#Region " Declarations "
    ''' <summary>
    ''' Supplies the paragraph properties and the run style for pieces added without their own
    ''' style.
    ''' </summary>
    Protected oFont As Style
    ''' <summary>
    ''' Parallel to lst_oFonts: index i of both lists is one piece and its style. Every add and
    ''' remove touches both lists so the counts stay equal.
    ''' </summary>
    Protected lst_sTexts As List(Of String)
    Protected lst_oFonts As List(Of Style)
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
        Dim sTxt As String = "", i As Int32 = 0
        Do While i < lst_sTexts.Count
            sTxt &= lst_sTexts(i)
            i += 1
        Loop
        Return sTxt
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
    ''' Add a piece of text only to the end of the Element_Rich. To add formated text, use a text modifier instead
    ''' </summary>
    ''' <param name="sText">Text to add</param>
    ''' <param name="oBlocFont">Font to add with your text, is Nothing to set the default font. Defaulted to Nothing</param>
    ''' <returns>Index of the created piece of text, or negative error value</returns>
    ''' <remarks></remarks>
    Public Function AddRichText(ByVal sText As String, Optional ByRef oBlocFont As Style = Nothing) As Integer
        Dim oStyle As Style = oBlocFont

        If IsNothing(sText) Then Return -1
        ' The fallback is resolved now. A later setFont does not change pieces already added. If
        ' oFont is also Nothing, the piece's runs get no rPr.
        If IsNothing(oStyle) Then oStyle = Me.oFont

        Me.lst_sTexts.Add(sText)
        Me.lst_oFonts.Add(oStyle)

        ' Index of the new piece: the third piece added returns 2.
        Return Me.lst_sTexts.Count - 1
    End Function
    ''' <summary>
    ''' Remove a piece of text at a given rank from the Element_Rich (TEXT works like a list, starting with 0)
    ''' </summary>
    ''' <param name="nRank">Rank to delete</param>
    ''' <returns>Success status</returns>
    ''' <remarks></remarks>
    Public Function RemoveRichText(ByVal nRank As Int32) As Boolean
        If nRank < 0 Or nRank >= Me.lst_sTexts.Count Then Return False
        ' Later pieces shift down by one, so indices returned earlier by AddRichText no longer
        ' match.
        Me.lst_sTexts.RemoveRange(nRank, 1)
        Me.lst_oFonts.RemoveRange(nRank, 1)
        Return True
    End Function
    ''' <summary>
    ''' Convert this Element_Rich into an Element_Pr. Usefull when in need of quick non-formated text (GUI form name for example)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function toElement_Pr() As Element_Pr
        ' Per-piece styles are dropped. Only the default style reference is carried over, and it
        ' is shared, not copied.
        Dim oPar As New Element_Pr(getText)
        oPar.setFont(oFont)
        Return oPar
    End Function

    ''' <summary>
    ''' Rewrite this Pr into XML with OpenXML element
    ''' </summary>
    ''' <param name="oParentNode">Parent Node used for recursion</param>
    ''' <param name="oDoc">Document Word used to write text</param>
    ''' <returns>Success status</returns>
    ''' <remarks></remarks>
    Public Overrides Function writeDocx(ByRef oParentNode As XmlElement, ByRef oDoc As XmlDocument) As Boolean
        Dim oCurrNode As XmlElement, oCurrRun As XmlElement, oText As XmlElement, oTextContent As XmlNode, nCounter As Integer = 0, nInnerCount As Integer
        Dim lst_sLine As List(Of String), oSpace As XmlAttribute, oBR As XmlElement


        If IsNothing(oParentNode) Or IsNothing(oDoc) Then Return False 'Nothing to write on!

        '1) Create parent P
        oCurrNode = oDoc.CreateElement("w:p", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
        oParentNode.AppendChild(oCurrNode)
        ' Paragraph properties come only from the default style. Run properties come from each
        ' piece's own style.
        If Not oFont Is Nothing Then oFont.writeDocx(oCurrNode, oDoc, False) 'Add paragraph-exclusive style

        Do While nCounter < lst_sTexts.Count 'For-each piece of text
            lst_sLine = Quatevik_Tools.StrToLines(lst_sTexts(nCounter), True)
            nInnerCount = 0
            Do While nInnerCount < lst_sLine.Count 'For-each line of text
                oCurrRun = oDoc.CreateElement("w:r", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oCurrNode.AppendChild(oCurrRun)
                ' One run per line of each piece, each carrying that piece's style.
                If Not lst_oFonts(nCounter) Is Nothing Then lst_oFonts(nCounter).writeDocx(oCurrRun, oDoc, True) 'Add Run-exclusive style

                ' Breaks are inserted only between lines of one piece. The first line of the next
                ' piece continues on the current line.
                If nInnerCount > 0 Then 'Multiple lines handler: 2nd line of text must come as a newline break
                    oBR = oDoc.CreateElement("w:br", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                    oCurrRun.AppendChild(oBR)
                End If

                oText = oDoc.CreateElement("w:t", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oCurrRun.AppendChild(oText)
                ' Keeps leading and trailing spaces, so a piece like "Total: " followed by a bold
                ' value keeps the gap.
                oSpace = oDoc.CreateAttribute("xml:space") : oSpace.Value = "preserve" : oText.SetAttributeNode(oSpace)
                oTextContent = oDoc.CreateNode(XmlNodeType.Text, "w:t", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oText.AppendChild(oTextContent)
                oTextContent.Value = lst_sLine(nInnerCount)

                nInnerCount += 1 'Next line
            Loop

            nCounter += 1 'Next piece of text
        Loop
        Return True
    End Function
#End Region

#Region " New() "
    Public Sub New()
        oFont = Nothing
        lst_sTexts = New List(Of String)
        lst_oFonts = New List(Of Style)
    End Sub
    ''' <summary>
    ''' Create and set Element_Rich font
    ''' </summary>
    ''' <param name="oDefaultFont">Font to be used as Element_Rich font</param>
    ''' <remarks></remarks>
    Public Sub New(ByRef oDefaultFont As Style)
        oFont = Nothing
        ' The default style is stored by reference.
        setFont(oDefaultFont)

        lst_sTexts = New List(Of String)
        lst_oFonts = New List(Of Style)
    End Sub
    ''' <summary>
    ''' Create a rich text element, already filled.
    ''' </summary>
    ''' <param name="sText">Text to add to this Element_Pr</param>
    ''' <param name="oDefaultFont">Font to be used as Element_Rich font</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal sText As String, ByRef oDefaultFont As Style)
        oFont = Nothing
        setFont(oDefaultFont)
        lst_sTexts = New List(Of String)
        lst_oFonts = New List(Of Style)
        ' The first piece uses the same Style object as the paragraph.
        AddRichText(sText, oDefaultFont)
    End Sub
    ''' <summary>
    ''' Copy an existing rich text element
    ''' </summary>
    ''' <param name="oRich">Element to copy</param>
    ''' <remarks></remarks>
    Public Sub New(ByRef oRich As Element_Rich)
        oFont = Nothing
        lst_sTexts = New List(Of String)
        lst_oFonts = New List(Of Style)

        If Not oRich Is Nothing Then
            ' The default style is deep-copied, so its name gets "_Copy". A source with no default
            ' style gives an empty Style here, not Nothing. The lists are new, but they hold the
            ' same Style references, so piece styles stay shared with the source.
            Me.oFont = New Style(oRich.oFont)
            Me.lst_sTexts = New List(Of String)(oRich.lst_sTexts)
            Me.lst_oFonts = New List(Of Style)(oRich.lst_oFonts)
        End If
    End Sub
#End Region
End Class
End Namespace
