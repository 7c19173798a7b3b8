' Builds a WordprocessingML document in memory from the report's element list and packs it into a
' .docx package. saveAsDocx first creates w:document with an optional w:background and a w:body,
' and lets each element append its own XML under the body in list order. Only after that does it
' open the package and write the tree as the /word/document.xml part, linked by an officeDocument
' relationship.
Imports System.Data.SqlServerCe
Imports System.Xml
Imports System.IO
Imports System.IO.Packaging

Namespace Quatevik.Reports
''' <summary>
''' Report Root for QUATEVIK Reports. Must be inherited to create customised reports!!
''' </summary>
''' <remarks></remarks>
Public Class Report
#Region " Declarations "
    ''' <summary>
    ''' Elements are kept by reference and written only when saveAsDocx runs, so changes made to an
    ''' element after adding it still reach the file.
    ''' </summary>
    Protected lst_oElements As New List(Of Element)
    ''' <summary>
    ''' An empty value means no w:background is written; any other value is copied unchanged into
    ''' its w:color attribute.
    ''' </summary>
    Protected sBKGD As String = "" 'Shouldn't exist in html version
#End Region
#Region " Create Elements "
    ''' <summary>
    ''' Returns the new element's index, so the first element added gets 0; Nothing is rejected with
    ''' ERROR_NOTHING.
    ''' </summary>
    Public Function AddElement(ByRef oElement As Element) As Integer
        If IsNothing(oElement) Then Return ERROR_NOTHING

        lst_oElements.Add(oElement)
        Return lst_oElements.Count - 1
    End Function
    ''' <summary>
    ''' Appends after any existing elements, keeping the given order, and returns True even for an
    ''' empty list; only a Nothing list is refused.
    ''' </summary>
    Public Function AddElements(ByRef lst_oElement As List(Of Element)) As Boolean
        If IsNothing(lst_oElement) Then Return False

        For i As Integer = 0 To lst_oElement.Count - 1
            lst_oElements.Add(lst_oElement(i))
        Next
        Return True
    End Function
#End Region

    ''' <summary>
    ''' Write report into a .DOCX file (OpenXML Word Document)
    ''' </summary>
    ''' <param name="sFileName">File to write</param>
    ''' <param name="PG_Works">ProgressBar for following progress</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function saveAsDocx(ByVal sFileName As String, _
                               Optional ByRef PG_Works As ProgressBar = Nothing) As Boolean
        ' The same path names both the package part and the relationship target, so the two must
        ' change together.
        Dim sDocumentPath As String = "/word/document.xml", oBodyParent As XmlElement, oDoc As XmlDocument, i As Integer = 0
        Dim oPkg As Package, oDocPart As PackagePart, oSw As StreamWriter, oDocument As XmlElement, oBkgd As XmlElement
        'Create necessary object to write and open file
        oDoc = New XmlDocument
        oDocument = oDoc.CreateElement("w:document", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
        oBodyParent = oDoc.CreateElement("w:body", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
        oDocument.AppendChild(oBodyParent)

        If Not Me.sBKGD = "" Then
            Dim oAttr As XmlAttribute
            oBkgd = oDoc.CreateElement("w:background", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
            oAttr = oDoc.CreateAttribute("w:color", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
            oAttr.Value = Me.sBKGD
            oBkgd.SetAttributeNode(oAttr)

            ' Prepended so that the background comes before w:body inside w:document.
            oDocument.PrependChild(oBkgd)
        End If
        oDoc.AppendChild(oDocument)

        'Write report
        Quatevik_Tools.PGZero(PG_Works, lst_oElements.Count + 1)
        For i = 0 To lst_oElements.Count - 1
            lst_oElements(i).writeDocx(oBodyParent, oDoc)
            Quatevik_Tools.PGPlus(PG_Works, 1)
        Next

        'Create parts
        oPkg = Package.Open(sFileName, FileMode.Create, FileAccess.ReadWrite)
        ' On any failure the package is closed before the exception is rethrown, so the file is
        ' released and the caller still sees the error.
        Try
        oDocPart = oPkg.CreatePart(New Uri(sDocumentPath, UriKind.Relative), _
                    "application/vnd.openxmlformats-officedocument.wordprocessingml.document.main+xml")
        'Write document to archive
        oSw = New StreamWriter(oDocPart.GetStream(FileMode.Create, FileAccess.Write))
        oDoc.Save(oSw)
        ' Closing the writer flushes the XML into the part stream before the package itself is
        ' flushed and closed.
        oSw.Close()
        Quatevik_Tools.PGPlus(PG_Works, 1)

        'Create relation && finish the document
        oPkg.CreateRelationship(New Uri(sDocumentPath, UriKind.Relative), _
                                TargetMode.Internal, _
                    "http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument", "rId1")

        oPkg.Flush()
        oPkg.Close()
        Catch
            oPkg.Close()
            Throw
        End Try

        Quatevik_Tools.PGZero(PG_Works, 100)
        Return True
    End Function
End Class
End Namespace
