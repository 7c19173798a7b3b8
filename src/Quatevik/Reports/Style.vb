' Holds one set of text formatting values and writes them as WordprocessingML properties under a
' run or a paragraph. Setters validate and store the values, and writeDocx emits only those that
' are set. An empty string, a font size of zero or less, zero indents and an alignment other than
' the four TXT_ALIGN constants all count as absent. One object serves both levels: with bRun True
' it writes w:rPr with font, bold, italic, colour, size, highlight and underline. With bRun False
' it writes w:pPr with alignment and indents, so the paragraph and run calls in Element_Pr and
' Element_Rich each pick up a different subset.
Imports System.Xml

Namespace Quatevik.Reports
''' <summary>
''' Text Stylization for Report Builder. Used only in OpenXML-based element for concistency (Like WORD Documents)
''' </summary>
''' <remarks></remarks>
Public Class Style
#Region " Declarations "
    ''' <summary>
    ''' When not empty, this is written at both levels as a w:pStyle or w:rStyle reference.
    ''' </summary>
    Protected sName As String ' Default name, is param is Null
    Protected sFont As String '"Courier", "Time New Roman", "Arial Black", "Comic Sans Ms"
    ''' <summary>
    ''' Starts at -1 in every constructor; writeDocx emits w:jc only when the value equals one of
    ''' the four TXT_ALIGN constants.
    ''' </summary>
    Protected nAlign As Integer '0=Left, 1=Center, 2=Right, 3=Justify
    Protected sColor As String
    Protected sHighLightColor As String
    Protected bBold As Boolean
    Protected bItalic As Boolean
    Protected bUnderLine As Boolean
    ''' <summary>
    ''' Has effect only while bUnderLine is True; the setters and isDoubleUderline keep it tied to
    ''' that flag.
    ''' </summary>
    Protected bDoubleUnderline As Boolean 'Param is in accordance with bUnderline==TRUE
    ''' <summary>
    ''' Written unchanged as w:sz, which OOXML reads in half-points, so 24 gives 12-point text; zero
    ''' means no size element is written.
    ''' </summary>
    Protected nFontSize As Integer
    ''' <summary>
    ''' Both indents are written unchanged into w:ind, which OOXML reads in twentieths of a point,
    ''' so 720 gives half an inch.
    ''' </summary>
    Protected nIndentLeft As Integer
    Protected nIndentRight As Integer
#End Region
#Region " Getters "
    Public Function getName() As String
        Return sName
    End Function
    Public Function getFont() As String
        Return sFont
    End Function
    Public Function getTextAlign() As Integer
        Return nAlign
    End Function
    Public Function getColor() As String
        Return sColor
    End Function
    Public Function getHighLightColor() As String
        Return sHighLightColor
    End Function
    Public Function isBold() As Boolean
        Return bBold
    End Function
    Public Function isItalic() As Boolean
        Return bItalic
    End Function
    Public Function isUnderline() As Boolean
        Return bUnderLine
    End Function
    Public Function isDoubleUderline() As Boolean
        ' Reports double only while plain underline is also on, which matches what writeDocx
        ' writes.
        Return bDoubleUnderline And bUnderLine
    End Function
    Public Function getFontSize() As Integer
        Return nFontSize
    End Function
    Public Function getIndentLeft() As Integer
        Return nIndentLeft
    End Function
    Public Function getIndentRight() As Integer
        Return nIndentRight
    End Function
#End Region
#Region " Setters "
    ''' <summary>
    ''' Rejects Nothing but accepts an empty string, and an empty string turns the style reference
    ''' off in writeDocx.
    ''' </summary>
    Public Function setName(ByVal sNewName As String) As Boolean
        If IsNothing(sNewName) Then Return False

        sName = sNewName
        Return True
    End Function
    Public Function setFont(ByVal sFontName As String) As Boolean
        If IsNothing(sFontName) Then Return False

        sFont = sFontName
        Return True
    End Function
    ''' <summary>
    ''' The four matching Case branches are empty and fall through to the assignment; any other
    ''' value returns False and leaves nAlign unchanged.
    ''' </summary>
    Public Function setTextAlign(ByVal nTxtAlign As Integer) As Boolean
        Select Case nTxtAlign
            Case TXT_ALIGN_LEFT
            Case TXT_ALIGN_MIDDLE
            Case TXT_ALIGN_RIGHT
            Case TXT_ALIGN_BOTH
            Case Else
                Return False
        End Select
        nAlign = nTxtAlign
        Return True
    End Function
    Public Function setColor(ByVal sNewColor As String) As Boolean
        If IsNothing(sNewColor) Then Return False

        sColor = sNewColor
        Return True
    End Function
    Public Function setHighLightColor(ByVal sNewColor As String) As Boolean
        If IsNothing(sNewColor) Then Return False

        sHighLightColor = sNewColor
        Return True
    End Function
    Public Function setBold(ByVal bValue As Boolean) As Boolean
        bBold = bValue
        Return True
    End Function
    Public Function setItalic(ByVal bValue As Boolean) As Boolean
        bItalic = bValue
        Return True
    End Function
    ''' <summary>
    ''' Turning underline off also clears the double flag, so turning it on again later gives a
    ''' single underline until setDoubleUnderLine is called.
    ''' </summary>
    Public Function setUnderLine(ByVal bUnder As Boolean) As Boolean
        bUnderLine = bUnder
        If Not bUnderLine Then bDoubleUnderline = False
        Return True
    End Function
    Public Function setDoubleUnderLine(ByVal bDouble As Boolean) As Boolean
        ' Refused while underline is off, so the calls must come in the order setUnderLine(True),
        ' then setDoubleUnderLine(True).
        If Not bUnderLine Then bDoubleUnderline = False : Return False

        bDoubleUnderline = bDouble
        Return True
    End Function
    ''' <summary>
    ''' Negative sizes are rejected; zero is accepted and means no w:sz is written.
    ''' </summary>
    Public Function setFontSize(ByVal nHalfPx As Integer) As Boolean
        If nHalfPx < 0 Then Return False
        nFontSize = nHalfPx
        Return True
    End Function
    ''' <summary>
    ''' Any value is stored, negatives included; writeDocx writes w:ind whenever either indent is
    ''' non-zero.
    ''' </summary>
    Public Function setIndentLeft(ByVal nTwentieths As Integer) As Boolean
        nIndentLeft = nTwentieths
        Return True
    End Function
    Public Function setIndentRight(ByVal nTwentieths As Integer) As Boolean
        nIndentRight = nTwentieths
        Return True
    End Function
#End Region
    ''' <summary>
    ''' Write an OpenXML-compatible Font into XML DOM document
    ''' </summary>
    ''' <param name="oParentNode">Parent XML Tag (nested tags must exist already). Can be RUN or PAR</param>
    ''' <param name="oDoc">Parent XML document</param>
    ''' <param name="bRun">TRUE for RUN, FALSE for PAR</param>
    ''' <returns></returns>
    ''' <remarks>For Nested tag creation</remarks>
    Public Overridable Function writeDocx(ByRef oParentNode As XmlElement, ByRef oDoc As XmlDocument, ByVal bRun As Boolean) As Boolean
        Dim sPrefix As String = ""
        ' The prefix builds three names: w:rPr or w:pPr, w:rStyle or w:pStyle, and w:rFonts, which
        ' only the run branch uses.
        If bRun Then sPrefix = "r" Else sPrefix = "p" 'XML element name

        Dim oColor As XmlElement, oBold As XmlElement, oAlign As XmlElement, oSize As XmlElement, oChar As XmlElement, oHighLight As XmlElement
        Dim oItalic As XmlElement, oAttr As XmlAttribute, oStyle As XmlElement, oIndent As XmlElement, oUnderLine As XmlElement, oPr As XmlElement
        oAlign = Nothing
        If IsNothing(oParentNode) Or IsNothing(oDoc) Then Return False

        ' The properties element is appended before anything else, so callers must call this right
        ' after creating the w:r or w:p and before adding text; Element_Pr and Element_Rich both
        ' do.
        oPr = oDoc.CreateElement("w:" & sPrefix & "Pr", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
        oParentNode.AppendChild(oPr)

        If Not sName = "" Then
            oStyle = oDoc.CreateElement("w:" & sPrefix & "Style", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
            oAttr = oDoc.CreateAttribute("w:val", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
            oAttr.Value = sName : oStyle.SetAttributeNode(oAttr)
            oPr.AppendChild(oStyle)
        End If

        ' Run children are appended in the order rStyle, rFonts, b, i, color, sz, highlight, u,
        ' which follows the order the rPr schema requires; any new property must be placed within
        ' that order.
        If bRun Then ' Run-exclusive tags
            If Not sFont = "" Then
                ' The same font name is given for ASCII, high-ANSI and complex-script text, so all
                ' three character ranges use it.
                oChar = oDoc.CreateElement("w:" & sPrefix & "Fonts", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oAttr = oDoc.CreateAttribute("w:ascii", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oAttr.Value = sFont : oChar.SetAttributeNode(oAttr)
                oAttr = oDoc.CreateAttribute("w:hAnsi", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oAttr.Value = sFont : oChar.SetAttributeNode(oAttr)
                oAttr = oDoc.CreateAttribute("w:cs", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oAttr.Value = sFont : oChar.SetAttributeNode(oAttr)
                oPr.AppendChild(oChar)
            End If

            If bBold Then
                oBold = oDoc.CreateElement("w:b", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oPr.AppendChild(oBold)
            End If
            If bItalic Then
                oItalic = oDoc.CreateElement("w:i", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oPr.AppendChild(oItalic)
            End If

            If Not sColor = "" Then
                oColor = oDoc.CreateElement("w:color", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oAttr = oDoc.CreateAttribute("w:val", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oAttr.Value = sColor : oColor.SetAttributeNode(oAttr)
                oPr.AppendChild(oColor)
            End If

            ' Skips zero and negative sizes, so a fresh Style leaves the size to the document
            ' default.
            If Not nFontSize <= 0 Then
                oSize = oDoc.CreateElement("w:sz", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oAttr = oDoc.CreateAttribute("w:val", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oAttr.Value = nFontSize.ToString : oSize.SetAttributeNode(oAttr)
                oPr.AppendChild(oSize)
            End If

            If Not sHighLightColor = "" Then
                oHighLight = oDoc.CreateElement("w:highlight", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oAttr = oDoc.CreateAttribute("w:val", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oAttr.Value = sHighLightColor : oHighLight.SetAttributeNode(oAttr)
                oPr.AppendChild(oHighLight)
            End If

            If bUnderLine Then
                oUnderLine = oDoc.CreateElement("w:u", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oAttr = oDoc.CreateAttribute("w:val", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                ' bDoubleUnderline is read only inside this branch, so a double flag without plain
                ' underline writes nothing.
                If bDoubleUnderline Then oAttr.Value = "double" Else oAttr.Value = "single"
                oUnderLine.SetAttributeNode(oAttr)
                oPr.AppendChild(oUnderLine)
            End If

        Else 'Par-exclusive tags
            ' The alignment element is built here but appended at the end, after w:ind, because
            ' the pPr schema places ind before jc.
            Select Case nAlign
                Case TXT_ALIGN_LEFT 'Left
                    oAlign = oDoc.CreateElement("w:jc", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                    oAttr = oDoc.CreateAttribute("w:val", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                    oAttr.Value = "left" : oAlign.SetAttributeNode(oAttr)
                Case TXT_ALIGN_MIDDLE 'Center
                    oAlign = oDoc.CreateElement("w:jc", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                    oAttr = oDoc.CreateAttribute("w:val", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                    oAttr.Value = "center" : oAlign.SetAttributeNode(oAttr)
                Case TXT_ALIGN_RIGHT 'Right
                    oAlign = oDoc.CreateElement("w:jc", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                    oAttr = oDoc.CreateAttribute("w:val", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                    oAttr.Value = "right" : oAlign.SetAttributeNode(oAttr)
                Case TXT_ALIGN_BOTH 'Justify (or fill)
                    oAlign = oDoc.CreateElement("w:jc", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                    oAttr = oDoc.CreateAttribute("w:val", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                    oAttr.Value = "both" : oAlign.SetAttributeNode(oAttr)
            End Select
            ' For example, left 720 and right 0 writes w:ind with hanging 0, left 720 and right 0;
            ' when both are zero, no w:ind is written.
            If nIndentLeft <> 0 Or nIndentRight <> 0 Then
                oIndent = oDoc.CreateElement("w:ind", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oAttr = oDoc.CreateAttribute("w:hanging", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oAttr.Value = "0" : oIndent.SetAttributeNode(oAttr)
                oAttr = oDoc.CreateAttribute("w:left", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oAttr.Value = nIndentLeft.ToString : oIndent.SetAttributeNode(oAttr)
                oAttr = oDoc.CreateAttribute("w:right", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oAttr.Value = nIndentRight.ToString : oIndent.SetAttributeNode(oAttr)
                oPr.AppendChild(oIndent)
            End If
            If Not IsNothing(oAlign) Then oPr.AppendChild(oAlign)
        End If
        Return True
    End Function
#Region " New() "
    ''' <summary>
    ''' Every field starts unset, so writeDocx on a fresh Style emits only an empty w:rPr or w:pPr.
    ''' </summary>
    Public Sub New()
        sName = ""
        sFont = ""
        nAlign = -1
        sColor = ""
        sHighLightColor = ""
        bBold = False
        bItalic = False
        bUnderLine = False
        bDoubleUnderline = False
        nFontSize = 0
        nIndentLeft = 0
        nIndentRight = 0
    End Sub
    ''' <summary>
    ''' nReference only selects a font name; a value matching none of the STYLE constants leaves
    ''' every field unset.
    ''' </summary>
    Public Sub New(ByVal nReference As Integer)
        sName = ""
        sFont = ""
        nAlign = -1
        sColor = ""
        sHighLightColor = ""
        bBold = False
        bItalic = False
        bUnderLine = False
        bDoubleUnderline = False
        nFontSize = 0
        nIndentLeft = 0
        nIndentRight = 0
        Select Case nReference
            Case STYLE_COURIER
                sFont = "Courier"
            Case STYLE_ARIAL_BLACK
                sFont = "Arial Black"
            Case STYLE_TIME_NEW_ROMAN
                sFont = "Time New Roman"
            Case STYLE_COMIC_SANS_MS
                sFont = "Comic Sans Ms"
        End Select
    End Sub
    ''' <summary>
    ''' Copies field by field, so the copy can be changed without affecting the source; Nothing
    ''' gives the same unset values as New().
    ''' </summary>
    Public Sub New(ByRef oFont As Style)
        sName = ""
        sFont = ""
        nAlign = -1
        sColor = ""
        sHighLightColor = ""
        bBold = False
        bItalic = False
        bUnderLine = False
        bDoubleUnderline = False
        nFontSize = 0
        nIndentLeft = 0
        nIndentRight = 0
        If Not oFont Is Nothing Then
            ' The copied name gets a suffix, so a source named Title is referenced as Title_Copy.
            ' Even an unnamed source gives _Copy, which writeDocx then emits as a style reference.
            sName = oFont.sName & "_Copy"
            sFont = oFont.sFont
            nAlign = oFont.nAlign
            sColor = oFont.sColor
            sHighLightColor = oFont.sHighLightColor
            bBold = oFont.bBold
            bItalic = oFont.bItalic
            bUnderLine = oFont.bUnderLine
            bDoubleUnderline = oFont.bDoubleUnderline
            nFontSize = oFont.nFontSize
            nIndentLeft = oFont.nIndentLeft
            nIndentRight = oFont.nIndentRight
        End If
    End Sub
#End Region
End Class
End Namespace
