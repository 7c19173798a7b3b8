Imports Quatevik.Reports.Consts
Imports System.Xml

Namespace Quatevik.Reports

''' <summary>
''' Cells are stored in one flat list, line by line. Cell (column, line) sits at index line * nSize
''' + column, so with 3 columns cell (2, 1) is at index 5.
''' </summary>
Public Class Element_Array
    Inherits Element

    REM /////////////////////////////////////////////////////////////
    REM /// Properties
    REM /////////////////////////////////////////////////////////////
    Private oPairFont As Style = Nothing 'Font for a pair line
    ''' <summary>
    ''' Pair lines are the even indexes counting from 0 (0, 2, 4). Impair lines are the odd ones.
    ''' </summary>
    Private oImpairFont As Style = Nothing 'Font for an impair line
    Private lst_oCells As New List(Of Element_Pr)
    Private lst_nColumnSize As New List(Of Integer)
    Private nSize As Integer = 0 'the number of columns


    REM /////////////////////////////////////////////////////////////
    REM /// Methods
    REM /////////////////////////////////////////////////////////////
    REM ///////////////////////////////////////////////////////////////////////////
    REM //getPairFont
    Public Function getPairFont() As Style
        Return oPairFont
    End Function
    REM ///////////////////////////////////////////////////////////////////////////
    REM //getImpairFont
    Public Function getImpairFont() As Style
        Return oImpairFont
    End Function
    REM ///////////////////////////////////////////////////////////////////////////
    REM //getCell
    Public Function getCell(ByVal nColumn As Integer, ByVal nLine As Integer) As String
        Dim sResult As String = ""

        REM //Check line parmeter
        If nLine < 0 Or nColumn < 0 Or nSize = 0 Then Return sResult
        If nColumn >= nSize Or nLine >= getNumberOfLine() Then Return sResult

        REM //Position
        Return lst_oCells(nLine * nSize + nColumn).getText()
    End Function
    REM ///////////////////////////////////////////////////////////////////////////
    REM //getCellFont
    Public Function getCellFont(ByVal nColumn As Integer, ByVal nLine As Integer) As Style
        REM //Check line parmeter
        If nLine < 0 Or nColumn < 0 Or nSize = 0 Then Return Nothing
        If nColumn >= nSize Or nLine >= getNumberOfLine() Then Return Nothing

        REM //Position
        Return lst_oCells(nLine * nSize + nColumn).getFont()
    End Function
    REM ///////////////////////////////////////////////////////////////////////////
    REM //getColumnSize
    Public Function getColumnSize(ByVal nNumber As Integer) As Integer
        ' Only the upper bound is checked. A negative index reaches the list indexer, which throws
        ' ArgumentOutOfRangeException.
        If nNumber >= nSize Then Return 0

        Return lst_nColumnSize(nNumber)
    End Function

    REM ///////////////////////////////////////////////////////////////////////////
    REM //getNumberOfLine
    Public Function getNumberOfLine() As Integer
        ' -3 is the same sentinel addLine returns when there are no columns.
        If nSize <= 0 Then Return ERROR_NO_COLUMN

        ' This is integer division. Lines are always added whole, so the count is a multiple of
        ' nSize; 12 cells with 3 columns give 4 lines.
        Return lst_oCells.Count \ nSize

    End Function

    REM ///////////////////////////////////////////////////////////////////////////
    REM //setPairFont
    Public Function setPairFont(ByRef oFont As Style) As Boolean
        ' A font change applies only to lines added afterwards. Existing cells keep the font they
        ' got in addLine.
        oPairFont = oFont

        Return True
    End Function
    REM ///////////////////////////////////////////////////////////////////////////
    REM //setImpairFont
    Public Function setImpairFont(ByRef oFont As Style) As Boolean
        oImpairFont = oFont

        Return True
    End Function
    REM ///////////////////////////////////////////////////////////////////////////
    REM //setCell
    Public Function setCell(ByVal nColumn As Integer, ByVal nLine As Integer, ByVal sValue As String) As Boolean
        REM //Check line parmeter
        If IsNothing(sValue) Then Return False
        If nLine < 0 Or nColumn < 0 Or nSize = 0 Then Return False
        If nColumn >= nSize Or nLine >= getNumberOfLine() Then Return False

        REM //Position
        Return lst_oCells(nLine * nSize + nColumn).setText(sValue)
    End Function

    REM ///////////////////////////////////////////////////////////////////////////
    REM //setCellFont
    Public Function setCellFont(ByVal nColumn As Integer, ByVal nLine As Integer, ByRef oFont As Style) As Boolean
        REM //Check line parmeter
        If nLine < 0 Or nColumn < 0 Or nSize = 0 Then Return False
        If nColumn >= nSize Or nLine >= getNumberOfLine() Then Return False

        REM //Position
        Return lst_oCells(nLine * nSize + nColumn).setFont(oFont)
    End Function
    REM ///////////////////////////////////////////////////////////////////////////
    REM //setColumnSize
    Public Function setColumnSize(ByVal nNumber As Integer, ByVal nValue As Integer) As Boolean

        REM //Check line parmeter
        If nNumber >= nSize Then Return False

        REM //Position
        lst_nColumnSize(nNumber) = nValue

        Return True
    End Function

    REM ///////////////////////////////////////////////////////////////////////////
    REM //Resize
    REM //Methode for resize pages
    REM //If the call fail, it return False
    REM //How to use :
    REM //[example] Resize(2,5) set the page size to a matrix of 2 column and 5 line
    REM //First operation is : create a new list
    REM //Saving number or line provide in the parameter in the object
    REM //Next :
    REM //first column are define to have a standard size of 720 
    REM //Then line are add with the addLine method
    Public Function Resize(ByVal nColumns As Integer, ByVal nLines As Integer) As Boolean
        Dim i As Integer = 0

        ' Non-positive sizes are rejected and the current content is kept. Otherwise all cells and
        ' widths are discarded.
        If nColumns <= 0 Or nLines <= 0 Then Return False

        lst_oCells = New List(Of Element_Pr)

        ' nSize must be set before addLine runs, since addLine returns -3 and adds nothing while
        ' it is 0.
        nSize = nColumns

        REM //Create list of column :
        lst_nColumnSize = New List(Of Integer)
        While i < nSize
            ' Widths are in twentieths of a point, the unit written as "dxa" below, so 720 is half
            ' an inch.
            lst_nColumnSize.Add(720)
            i = i + 1
        End While

        REM //Create a new page
        i = 0
        While i < nLines
            addLine()
            i = i + 1
        End While

        REM //Done 100% completed ^^
        Return True
    End Function

    REM ///////////////////////////////////////////////////////////////////////////
    REM //addLine
    REM //Add a line it that the createing of an empty letter in the array.
    REM //The style are take from the pair or impair font
    REM //Return -3 if the number of column is egal to 0.
    Public Function addLine() As Integer
        Dim i As Integer = 0
        Dim nAllLines As Integer = 0
        Dim bPair As Boolean = False
        Dim oFont As Style = Nothing

        If nSize <= 0 Then Return ERROR_NO_COLUMN

        nAllLines = getNumberOfLine()
        ' nAllLines is the count before adding, so it is also the index of the new line. With 3
        ' lines already present, the new line is 3, which is odd, so it takes the impair font.
        bPair = nAllLines Mod 2 = 0

        REM //Find the font of cree
        If bPair Then
            oFont = getPairFont()
        Else
            oFont = getImpairFont()
        End If

        REM //start create new line
        If IsNothing(oFont) Then
            While i < nSize
                lst_oCells.Add(New Element_Pr)
                i = i + 1
            End While
        Else
            While i < nSize
                lst_oCells.Add(New Element_Pr)
                ' The font goes on the cell just added, the last one in the list.
                lst_oCells(lst_oCells.Count - 1).setFont(oFont)
                i = i + 1
            End While
        End If

        REM //Return the line number
        Return nAllLines

    End Function

    REM ///////////////////////////////////////////////////////////////////////////
    REM //replaceTag
    REM //Replace the current tag by a new value
    REM //A tag is a letter "@", a "_" and a single number on three caracter
    REM //But, I use number List for better access and controlable tl.
    REM //Ex : @_000 at @_999 this is a valid tag...
    REM //The return is false in the call ailed and true if the call succed
    Public Overloads Function replaceTag(ByVal nTag As Integer, ByVal sValue As String) As Boolean
        ' nTag indexes lst_sTags. Only the upper bound is checked.
        If nTag >= lst_sTags.Count Then Return False

        Return replaceTag(lst_sTags(nTag), sValue)
    End Function
    REM ///////////////////////////////////////////////////////////////////////////
    REM //replaceTag () version 1
    REM //Replace all tag of a specif type and set one specifique number
    Public Overloads Function replaceTag(ByVal sTag As String, ByVal sValue As String) As Boolean
        Dim i As Integer = 0
        Dim oCell As Element_Pr

        REM //Replace the tag on every cells
        While i < lst_oCells.Count
            REM //replaceTag return true only if the method have succed
            REM //but I dont care of if all tag have been found. Returning true one time
            REM //is allready a good indication of if the change have found and done a modification.
            REM //but for the moment, i dont need a more percise controle
            oCell = lst_oCells(i)
            ' replaceTag is the function's own return variable and starts as False. Or does not
            ' short-circuit, so every cell's replaceTag runs even after an earlier hit; with
            ' OrElse the remaining cells would keep their tag.
            replaceTag = oCell.replaceTag(sTag, sValue) Or replaceTag
            i = i + 1
        End While

        ' This returns False when there are no cells or no cell reported a replacement.
        Return replaceTag

    End Function

    REM ///////////////////////////////////////////////////////////////////////////
    REM //writeDocxBody
    REM //Return the Docx body for every element...
    Public Overrides Function writeDocx(ByRef oParentNode As XmlElement, ByRef oDoc As XmlDocument) As Boolean

        Dim oTr As XmlElement = Nothing

        REM //The base object is a <w:body>
        REM //<ctHdrFtr element="hdr" ...>
        REM //   <group minOccurs="0" maxOccurs="unbounded" ref="EG_BlockLevelElts"/>
        REM //</ctHdrFtr>

        REM //Variable
        Dim i As Integer = 0 'For search in element
        Dim nPosition As Integer = 0 'For search the line
        Dim oArray As XmlElement
        Dim oTblPr As XmlElement
        Dim oTblW As XmlElement
        Dim oTblGrid As XmlElement
        Dim oGridCol As XmlElement
        Dim oAttribute As XmlAttribute
        Dim oTc As XmlElement
        Dim oTcPr As XmlElement
        Dim oTcW As XmlElement

        REM ////////////////////////////////////////////////////////////////////////////
        REM //Check parameter
        If IsNothing(oParentNode) Or IsNothing(oDoc) Then Return False

        REM //Will not get to the adition of element if there is no columns
        REM //This part can be put before...
        If nSize <= 0 Then Return True

        REM ////////////////////////////////////////////////////////////////////////////
        REM //Create line
        REM ////////////////////////////////////////////////////////////////////////////
        REM //Create elemnt for set the array...
        oArray = oDoc.CreateElement("w:tbl", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
        oParentNode.AppendChild(oArray)

        REM //----------------------------------------------------------------------------
        REM //Create table properties for the parameters
        REM //---------------
        oTblPr = oDoc.CreateElement("w:tblPr", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
        oArray.AppendChild(oTblPr)

        REM //---------------
        oTblW = oDoc.CreateElement("w:tblW", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")

        oAttribute = oDoc.CreateAttribute("w:w", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
        ' A width of 0 with type "auto" lets Word size the table from its grid and contents.
        oAttribute.Value = "0"
        oTblW.SetAttributeNode(oAttribute)

        oAttribute = oDoc.CreateAttribute("w:type", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
        oAttribute.Value = "auto"
        oTblW.SetAttributeNode(oAttribute)

        oTblPr.AppendChild(oTblW)


        REM //-------------------------------------
        REM //Column set
        REM //------------
        oTblGrid = oDoc.CreateElement("w:tblGrid", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
        ' tblGrid follows tblPr, the order the schema requires. It gets one gridCol per column.
        oArray.AppendChild(oTblGrid)

        REM //Column itself
        REM //<w:tblGrid>
        REM //<w:gridCol w:w="3360" /> 'the size of the column is set by the value transfer to the atribute w:w counter
        REM //</w:tblGrid>
        i = 0
        While i < nSize
            oGridCol = oDoc.CreateElement("w:gridCol", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
            oAttribute = oDoc.CreateAttribute("w:w", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
            oAttribute.Value = lst_nColumnSize(i).ToString()
            oGridCol.SetAttributeNode(oAttribute)

            oTblGrid.AppendChild(oGridCol)

            i = i + 1
        End While


        REM ///////////////////////////////////////////////////////////////////////////////////////////
        REM //Manage lines 
        REM ///////////////////////////////////////////////////////////////////////////////////////////
        i = 0
        While i < lst_oCells.Count
            REM /////////////////////////////////////////////////////////
            REM //Manage end of line
            nPosition = i Mod nSize
            ' A new row starts whenever the index is a multiple of nSize. Because the cell count
            ' is a multiple of nSize, every row is complete.
            Select Case nPosition
                Case 0
                    REM //<w:tr [item]>
                    REM //Manage new element
                    REM //<w:tr>
                    oTr = oDoc.CreateElement("w:tr", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                    oArray.AppendChild(oTr)
                Case Else
                    REM //nothing to do in a buble for next cells
            End Select

            REM /////////////////////////////////////////////////////////
            REM //Manage cells
            REM //cell and set size in the cell
            REM //<w:tc>
            oTc = oDoc.CreateElement("w:tc", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
            ' oTr was set when i was 0, so it is never Nothing here.
            oTr.AppendChild(oTc)

            REM //<w:tcPr>
            oTcPr = oDoc.CreateElement("w:tcPr", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
            oTc.AppendChild(oTcPr)

            REM //<w:tcW w:w="3360" w:type="dxa" />
            oTcW = oDoc.CreateElement("w:tcW", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
            oAttribute = oDoc.CreateAttribute("w:w", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
            ' The cell width repeats its column's grid width.
            oAttribute.Value = lst_nColumnSize(nPosition).ToString()
            oTcW.SetAttributeNode(oAttribute)
            oAttribute = oDoc.CreateAttribute("w:type", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
            oAttribute.Value = "dxa"
            oTcW.SetAttributeNode(oAttribute)

            oTcPr.AppendChild(oTcW)

            REM //Write cell element
            lst_oCells(i).writeDocx(oTc, oDoc)

            i = i + 1
        End While

        ' The result of each cell's writeDocx is not checked.
        Return True

    End Function


    REM ///////////////////////////////////////////////////////////////////////////
    REM //Constructor
    Public Sub New()

    End Sub


    REM ///////////////////////////////////////////////////////////////////////////
    REM //Constructor with execution
    REM //how to create a print object and set all by here
    REM //Resize method is call here.
    Public Sub New(ByVal nColumns As Integer, ByVal nLines As Integer, Optional ByRef oPFont As Style = Nothing, Optional ByRef oIFont As Style = Nothing)
        ' The fonts are set before Resize so that addLine can apply them to the initial lines.
        ' Reversing the order would leave those cells without a font.
        oPairFont = oPFont
        oImpairFont = oIFont
        Resize(nColumns, nLines)
    End Sub

End Class


REM ///////////////////////////////////////////////////////////////////////////
REM //Page break
REM //Add a page break
Public Class Element_Break
    Inherits Element
    REM /////////////////////////////////////////////////////////////
    REM /// Methods

    REM ///////////////////////////////////////////////////////////////////////////
    REM //writeDocxBody
    REM //Return the Docx body for every element...
    Public Overrides Function writeDocx(ByRef oParentNode As XmlElement, ByRef oDoc As XmlDocument) As Boolean

        Dim oPara As XmlElement = Nothing

        REM //The base object is a <w:body>
        REM //<ctHdrFtr element="hdr" ...>
        REM //   <group minOccurs="0" maxOccurs="unbounded" ref="EG_BlockLevelElts"/>
        REM //</ctHdrFtr>

        REM //Variable
        Dim i As Integer = 0 'For search in element
        Dim oElementP As XmlElement
        Dim oElementPr As XmlElement

        REM ////////////////////////////////////////////////////////////////////////////
        REM //Check parameter
        If IsNothing(oParentNode) Or IsNothing(oDoc) Then Return False

        REM ////////////////////////////////////////////////////////////////////////////
        REM //Create line
        REM ////////////////////////////////////////////////////////////////////////////
        REM //<w:p>
        REM //    <w:pPr>
        REM //        <w:pageBreakBefore/>
        REM //Main paragraph tag
        oPara = oDoc.CreateElement("w:p", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
        ' The break comes before this empty paragraph, so the new page starts with an empty
        ' paragraph.
        oParentNode.AppendChild(oPara)

        REM //----------------------------------------------------------------------------
        REM //Create paragraph properties for the parameters
        REM //---------------
        REM //It Concern the paragraph properties...

        REM // --- <w:pPr> ---
        oElementP = oDoc.CreateElement("w:pPr", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
        oPara.AppendChild(oElementP)

        REM // --- <w:pageBreakBefore/> ---
        oElementPr = oDoc.CreateElement("w:pageBreakBefore", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
        oElementP.AppendChild(oElementPr)


        Return True

    End Function

End Class

REM //Class Create a section in an Element class
Public Class Element_Section_s_end
    Inherits Element
    REM ////////////////////////////////////////////////////////////
    REM // Properties
    REM ////////////////////////////////////////////////////////////
    Protected nType As Integer = SECTION_S_END_TYPE_DEFAULT

    REM ////////////////////////////////////////////////////////////
    REM // Methods
    REM ////////////////////////////////////////////////////////////
    Public Function getSectionType() As Integer
        Return nType
    End Function
    Public Function setSectionType(ByVal nSectionType As Integer) As Boolean
        Select Case nSectionType
            ' Only types 0 and 1 are accepted. Any other value keeps the current type.
            Case SECTION_S_END_TYPE_DEFAULT, SECTION_S_END_TYPE_COL2
                nType = nSectionType
            Case Else
                Return False
        End Select

        Return True
    End Function


    REM ////////////////////////////////////////////////////////////
    REM // writeDocxBody
    REM // Write a section that end
    REM // Type 0 = Single column
    REM // Type 1 = 2 columns
    Public Overrides Function writeDocx(ByRef oParentNode As XmlElement, ByRef oDoc As XmlDocument) As Boolean

        Dim i As Integer
        Dim oAttribute As XmlAttribute
        Dim oPara As XmlElement
        Dim oElementPa As XmlElement 'paragraphe
        Dim oElementSe As XmlElement 'Section
        Dim oElementTy As XmlElement 'Tyme
        Dim oElementC As XmlElement 'Colum

        REM //The base object is a <w:body>

        REM //Check parameter
        If IsNothing(oParentNode) Or IsNothing(oDoc) Then Return False

        i = 0

        REM //Main paragraph tag
        REM //<w:p [item]>
        oPara = oDoc.CreateElement("w:p", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
        ' A sectPr inside a paragraph's pPr ends a section at that paragraph. The content before
        ' it takes these settings.
        oParentNode.AppendChild(oPara)

        REM //Create paragraph properties for the parameters
        REM //<w:pPr>
        oElementPa = oDoc.CreateElement("w:pPr", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
        oPara.AppendChild(oElementPa)

        REM //<w:sectPr>
        oElementSe = oDoc.CreateElement("w:sectPr", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
        oElementPa.AppendChild(oElementSe)


        REM //Section
        Select Case nType
            ' With no w:type, WordprocessingML starts the next section on a new page, and with no
            ' w:cols it uses one column.
            Case SECTION_S_END_TYPE_DEFAULT
                REM //Nothing for one column

            Case SECTION_S_END_TYPE_COL2
                REM //<w:type w:val="continuous"/>
                oElementTy = oDoc.CreateElement("w:type", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")

                oAttribute = oDoc.CreateAttribute("w:val", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                ' "continuous" starts the next section on the same page.
                oAttribute.Value = "continuous"
                oElementTy.SetAttributeNode(oAttribute)
                oElementSe.AppendChild(oElementTy)

                REM //<w:cols w:num="2" w:space="720" />
                oElementC = oDoc.CreateElement("w:cols", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")

                oAttribute = oDoc.CreateAttribute("w:num", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                oAttribute.Value = "2"
                oElementC.SetAttributeNode(oAttribute)

                oAttribute = oDoc.CreateAttribute("w:space", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
                ' This is the gap between the two columns, in twentieths of a point; 720 is half
                ' an inch.
                oAttribute.Value = "720"
                oElementC.SetAttributeNode(oAttribute)

                oElementSe.AppendChild(oElementC)

        End Select


        Return True
    End Function

    REM ////////////////////////////////////////////////////////////
    REM // constructors
    REM // Classic
    Public Sub New()
        REM //Nothing to do
    End Sub

    REM ////////////////////////////////////////////////////////////
    REM // constructors
    Public Sub New(ByVal nSectionType As Integer)
        ' An invalid type is ignored and the section stays type 0.
        setSectionType(nSectionType)
    End Sub
End Class

REM //Class Create a section in an Element class
Public Class Element_Section_Header_And_Footer
    Inherits Element
    REM ////////////////////////////////////////////////////////////
    REM // Properties
    REM ////////////////////////////////////////////////////////////
    Protected nTypeFooter As Integer = SECTION_S_FOOTER_DEFAULT

    REM ////////////////////////////////////////////////////////////
    REM // Methods
    REM ////////////////////////////////////////////////////////////
    Public Function getnTypeFooter() As Integer
        Return nTypeFooter
    End Function
    Public Function setnTypeFooter(ByVal nType As Integer) As Boolean
        If Quatevik_Tools.IsSomething(nType) Then
            nTypeFooter = nType
            Return True
        End If

        Return False
    End Function


    REM ////////////////////////////////////////////////////////////
    REM // writeDocxBody
    REM // Write the footer of the section
    Public Overrides Function writeDocx(ByRef oParentNode As XmlElement, ByRef oDoc As XmlDocument) As Boolean

        Dim i As Integer
        Dim oFooter As XmlElement

        REM //The base object is a <w:body>

        REM //Check parameter
        If IsNothing(oParentNode) Or IsNothing(oDoc) Then Return False

        i = 0

        REM //Main paragraph tag
        REM //<w:ftr>
        REM //Exemple of .xml file 

        REM //<ctHdrFtr element="ftr">
        REM //   <group minOccurs="0" maxOccurs="unbounded" ref="EG_BlockLevelElts"/>
        REM //</ctHdrFtr>

        REM //<w:ftr>
        REM //   <w:sdt>
        REM //       stuff for put information...
        REM //</w:ftr>

        oFooter = oDoc.CreateElement("w:ftr", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
        ' Only an empty w:ftr is written, and nTypeFooter does not change the output.
        oParentNode.AppendChild(oFooter)

        Select Case nTypeFooter
            Case SECTION_S_FOOTER_DEFAULT
                REM //do nothing
            Case Else

        End Select

        Return True
    End Function

    REM ////////////////////////////////////////////////////////////
    REM // constructors
    REM // Classic
    Public Sub New()
        REM //Nothing to do
    End Sub

    REM ////////////////////////////////////////////////////////////
    REM // constructors
    Public Sub New(ByVal nFooterType As Integer)
        setnTypeFooter(nFooterType)
    End Sub
End Class


End Namespace
