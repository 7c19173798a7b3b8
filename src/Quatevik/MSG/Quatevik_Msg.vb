' Holds one message record and round-trips it through an XML file. The record has an author, a
' date, a read counter, an image name with a local folder, a list of FTP locations, titles and
' texts per language, and an action. Setters guard the private fields, and load feeds each
' recognized node through those same setters. save writes nine child elements in a fixed order
' that load accepts. Titles and texts are Quatevik_Msg_Txt entries keyed by language and found
' through FindTextIndex, and confirmeIMG checks the image locally before trying each FTP location
' in list order.
Imports System.Xml

Namespace Quatevik.MSG

    Public Class Quatevik_Msg
        Private sAuthor As String = ""
        Private sDate As String = ""
        ''' <summary>
        ''' Read counter kept as an integer; load parses it from text and falls back to 0 when the
        ''' text is not a number.
        ''' </summary>
        Private nReaded As Integer = 0
        Private sImg As String = ""
        ''' <summary>
        ''' Folder prefix for the image; confirmeIMG joins it directly to sImg with no separator in
        ''' between, so it must already end with one.
        ''' </summary>
        Private sPath As String = ""
        ''' <summary>
        ''' FTP locations in priority order; confirmeIMG tries them from index 0 upward and
        ''' addFTPPath appends to the end.
        ''' </summary>
        Private lst_sFTP As List(Of String) = New List(Of String)
        ''' <summary>
        ''' One entry per language: setTitle and setText replace the text of a language already
        ''' present instead of adding a second entry.
        ''' </summary>
        Private lst_oTitles As List(Of Quatevik_Msg_Txt) = New List(Of Quatevik_Msg_Txt)
        Private lst_oTexts As List(Of Quatevik_Msg_Txt) = New List(Of Quatevik_Msg_Txt)
        Private oAction As New Quatevik_Msg_Txt()

        ''' <summary>
        ''' The string setters here reject Nothing by returning False and leave the field unchanged;
        ''' an empty string is accepted and stored.
        ''' </summary>
        Public Function setAuthor(sAuthorName As String) As Boolean

            If (IsNothing(sAuthorName)) Then Return (False)

            sAuthor = sAuthorName

            Return (True)

        End Function

        Public Function setDate(sDateMsg As String) As String

            If (IsNothing(sDateMsg)) Then Return (False)

            sDate = sDateMsg

            Return (True)

        End Function

        Public Function setReaded(nTime As Integer) As String

            If (IsNothing(nTime)) Then Return (False)

            nReaded = nTime

            Return (True)

        End Function

        Public Function setImg(sImgName As String) As Boolean

            If (IsNothing(sImgName)) Then Return (False)

            sImg = sImgName

            Return (True)

        End Function

        Public Function setPath(sDesktopPath As String) As Boolean

            If (IsNothing(sDesktopPath)) Then Return (False)

            sPath = sDesktopPath

            Return (True)

        End Function

        ''' <summary>
        ''' Replaces an existing entry only: nIndex must lie between 0 and Count-1, so this cannot
        ''' append; addFTPPath does that.
        ''' </summary>
        Public Function setFTPPath(nIndex As Integer, sFTPPath As String) As Boolean

            If (IsNothing(nIndex)) Then Return (False)

            If (IsNothing(sFTPPath)) Then Return (False)

            If (nIndex < 0) Then Return (False)
            If (nIndex >= lst_sFTP.Count()) Then Return (False)

            lst_sFTP(nIndex) = sFTPPath

            Return (True)

        End Function

        ''' <summary>
        ''' Removes by position and shifts later entries down one, which changes the order
        ''' confirmeIMG tries them in; out-of-range indexes return False with no change.
        ''' </summary>
        Public Function delFTPPath(nIndex As Integer) As Boolean

            If (IsNothing(nIndex)) Then Return (False)

            If (nIndex < 0) Then Return (False)

            If (nIndex >= lst_sFTP.Count()) Then Return (False)

            lst_sFTP.RemoveAt(nIndex)

            Return (True)

        End Function

        Public Function delAllFTPPath() As Boolean

            lst_sFTP.Clear()

            Return (True)

        End Function

        ''' <summary>
        ''' Appends at the end, so the new location is tried last by confirmeIMG; duplicates are
        ''' kept.
        ''' </summary>
        Public Function addFTPPath(sFTP As String) As Boolean

            If (IsNothing(sFTP)) Then Return (False)

            lst_sFTP.Add(sFTP)

            Return (True)

        End Function

        ''' <summary>
        ''' Upserts by language. A negative index from FindTextIndex means the language is absent,
        ''' so a new entry is added; otherwise the existing entry's setText result is returned.
        ''' Example: setTitle("en","A") then setTitle("en","B") leaves one en entry holding B.
        ''' </summary>
        Public Function setTitle(sLang As String, sText As String) As Boolean

            Dim nIndex As Integer = 0

            If (IsNothing(sLang)) Then Return (False)
            If (IsNothing(sText)) Then Return (False)

            nIndex = FindTextIndex(lst_oTitles, sLang)

            If (nIndex < 0) Then
                lst_oTitles.Add(New Quatevik_Msg_Txt(sLang, sText))
                Return (True)
            End If

            Return (lst_oTitles(nIndex).setText(sText))

        End Function

        ''' <summary>
        ''' Same upsert as setTitle, applied to the body texts list instead of the titles.
        ''' </summary>
        Public Function setText(sLang As String, sText As String) As Boolean

            Dim nIndex As Integer = 0

            If (IsNothing(sLang)) Then Return (False)
            If (IsNothing(sText)) Then Return (False)

            nIndex = FindTextIndex(lst_oTexts, sLang)

            If (nIndex < 0) Then
                lst_oTexts.Add(New Quatevik_Msg_Txt(sLang, sText))
                Return (True)
            End If

            Return (lst_oTexts(nIndex).setText(sText))

        End Function

        ''' <summary>
        ''' The action reuses Quatevik_Msg_Txt: its language slot holds the action type and its text
        ''' slot holds the parameter.
        ''' </summary>
        Public Function setActionType(sType As String) As Boolean
            If (IsNothing(sType)) Then Return (False)

            Return (oAction.setLanguage(sType))

        End Function

        Public Function setActionParam(sParam As String) As Boolean
            If (IsNothing(sParam)) Then Return (False)

            Return (oAction.setText(sParam))

        End Function

        Public Function getAuthor() As String

            Return (sAuthor)

        End Function

        Public Function getDate() As String

            Return (sDate)

        End Function

        Public Function getReaded() As Integer

            Return (nReaded)

        End Function

        Public Function getImg() As String

            Return (sImg)

        End Function

        Public Function getPath() As String

            Return (sPath)

        End Function

        Public Function getNumberOfFTPPath() As Integer

            Return (lst_sFTP.Count())

        End Function

        ''' <summary>
        ''' Indexes at or above the count yield an empty string instead of throwing.
        ''' </summary>
        Public Function getFTPPathNumber(nNumber As Integer) As String
            If (nNumber >= lst_sFTP.Count()) Then Return ("")

            Return (lst_sFTP(nNumber))

        End Function

        ''' <summary>
        ''' A negative result means no title exists for that language, the same test setTitle uses
        ''' to decide between adding and replacing.
        ''' </summary>
        Public Function getTitleIndex(sLang As String) As Integer

            Return (FindTextIndex(lst_oTitles, sLang))

        End Function

        Public Function getTitle(nIndex As Integer) As String

            Return (FindText(lst_oTitles, nIndex))

        End Function

        Public Function getTitle(sLang As String) As String

            Return (FindText(lst_oTitles, sLang))

        End Function

        Public Function getTextIndex(sLang As String) As Integer

            Return (FindTextIndex(lst_oTexts, sLang))

        End Function

        Public Function getText(nIndex As Integer) As String

            Return (FindText(lst_oTexts, nIndex))

        End Function

        Public Function getText(sLang As String) As String

            Return (FindText(lst_oTexts, sLang))

        End Function

        Public Function getActionType() As String

            Return (oAction.getLanguage())

        End Function

        Public Function getActionParameters() As String

            Return (oAction.getText())

        End Function

        ''' <summary>
        ''' Reads a file of the shape save writes and pushes each value through the public setters.
        ''' Returns False for a Nothing file name, a first node that is not an element named
        ''' Quatevik_Msg, or a root with fewer than nine children; errors from XmlDocument.Load
        ''' propagate. Lists are appended to, not cleared, so loading into a filled object
        ''' accumulates FTP paths, while titles and texts for languages already present are
        ''' overwritten.
        ''' </summary>
        Public Function load(sFileName As String) As Boolean

            Dim nIndex As Integer
            Dim nNbNode As Integer = 0
            Dim nNbSubNode As Integer = 0
            Dim nIndexSub As Integer = 0
            Dim oXmlAttribut As XmlAttribute
            Dim oXML As XmlDocument
            Dim elmEntry As XmlElement
            Dim elmList As XmlNodeList
            Dim elmSubList As XmlNodeList
            Dim oNode As XmlNode
            Dim sNode As String

            If (IsNothing(sFileName)) Then Return (False)

            oXML = New XmlDocument()

            oXML.Load(sFileName)

            If (Not oXML.HasChildNodes()) Then Return (False)

            ' Only the document's first child node is examined, so the root element has to come
            ' first for TryCast to yield an element.
            elmEntry = TryCast(oXML.FirstChild(), XmlElement)

            If (IsNothing(elmEntry)) Then Return (False)
            If (elmEntry.Name <> "Quatevik_Msg") Then Return (False)

            elmList = elmEntry.ChildNodes()

            nNbNode = elmList.Count()

            ' save always emits exactly nine children, so this is the minimum a saved file has;
            ' extra or unknown children are tolerated and skipped below.
            If (nNbNode < 9) Then Return (False)

            ' Children are matched by name, so their order in the file does not matter; a repeated
            ' scalar node simply overwrites the earlier value.
            For nIndex = 0 To nNbNode - 1 Step 1

                elmEntry = elmList.Item(nIndex)
                sNode = elmEntry.Name()

                If (sNode = "Author") Then
                    setAuthor(Trim(elmEntry.InnerText))
                ElseIf (sNode = "Date") Then
                    setDate(Trim(elmEntry.InnerText))
                ElseIf (sNode = "Readed") Then
                    Dim nValue As Integer = 0

                    ' TryParse leaves nValue at 0 when the text is not an integer, so a bad value
                    ' loads as 0 instead of failing the load.
                    Integer.TryParse(Trim(elmEntry.InnerText), nValue)

                    setReaded(nValue)
                ElseIf (sNode = "Img") Then
                    setImg(Trim(elmEntry.InnerText))
                ElseIf (sNode = "Path") Then
                    ' Path goes through NoSpace rather than Trim, unlike the other scalar fields.
                    setPath(NoSpace(elmEntry.InnerText))
                ElseIf (sNode = "FTP") Then
                    ' Every child of FTP is taken as a location whatever its name, and added in
                    ' document order.
                    elmSubList = elmEntry.ChildNodes()
                    nNbSubNode = elmSubList.Count()
                    For nIndexSub = 0 To nNbSubNode - 1 Step 1
                        oNode = elmSubList.Item(nIndexSub)

                        addFTPPath(Trim(oNode.InnerText))
                    Next

                ElseIf (sNode = "Titles") Then
                    ' Each child is expected to carry a Lang attribute whose value becomes the
                    ' key; repeats of one language keep only the last text.
                    elmSubList = elmEntry.ChildNodes()
                    nNbSubNode = elmSubList.Count()
                    For nIndexSub = 0 To nNbSubNode - 1 Step 1
                        oNode = elmSubList.Item(nIndexSub)
                        oXmlAttribut = oNode.Attributes("Lang")

                        setTitle(oXmlAttribut.Value, Trim(oNode.InnerText))
                    Next

                ElseIf (sNode = "Txts") Then
                    elmSubList = elmEntry.ChildNodes()
                    nNbSubNode = elmSubList.Count()
                    For nIndexSub = 0 To nNbSubNode - 1 Step 1
                        oNode = elmSubList.Item(nIndexSub)
                        oXmlAttribut = oNode.Attributes("Lang")

                        setText(oXmlAttribut.Value, Trim(oNode.InnerText))
                    Next

                ElseIf (sNode = "Action") Then
                    ' The action type comes from the Type attribute and the parameter from the
                    ' element text, mirroring how save writes them.
                    oXmlAttribut = elmEntry.Attributes("Type")

                    setActionType(oXmlAttribut.Value)
                    setActionParam(Trim(elmEntry.InnerText))
                Else
                    'No Choice
                End If
            Next

            Return (True)

        End Function

        ''' <summary>
        ''' Builds the whole document in memory and writes it with one XmlDocument.Save call, which
        ''' replaces any existing file. Children appear as Author, Date, Readed, Img, Path, FTP,
        ''' Titles, Txts, Action, nine in all, which meets load's minimum count; it returns True
        ''' whenever Save does not throw.
        ''' </summary>
        Public Function save(sFileName As String) As Boolean

            Dim nIndex As Integer = 0

            Dim oXML As XmlDocument = New XmlDocument()

            Dim oElmRoot As XmlElement = oXML.CreateElement("Quatevik_Msg")
            Dim oElmEntry As XmlElement
            Dim oText As XmlNode


            oXML.AppendChild(oElmRoot)

            '----------------------------------------------------------------------------------------
            'Author Node
            oElmEntry = oXML.CreateElement("Author")
            ' Values go in as text nodes, so XmlDocument escapes any markup characters when
            ' saving.
            oText = oXML.CreateNode(XmlNodeType.Text, "Author", Nothing)

            oText.Value = Me.getAuthor()

            oElmEntry.AppendChild(oText)

            oElmRoot.AppendChild(oElmEntry)
            '----------------------------------------------------------------------------------------
            'Date Node
            oElmEntry = oXML.CreateElement("Date")
            oText = oXML.CreateNode(XmlNodeType.Text, "Date", Nothing)

            oText.Value = Me.getDate()

            oElmEntry.AppendChild(oText)

            oElmRoot.AppendChild(oElmEntry)

            '----------------------------------------------------------------------------------------
            'Readed Node
            oElmEntry = oXML.CreateElement("Readed")
            oText = oXML.CreateNode(XmlNodeType.Text, "Readed", Nothing)

            oText.Value = Me.getReaded().ToString()

            oElmEntry.AppendChild(oText)

            oElmRoot.AppendChild(oElmEntry)

            '----------------------------------------------------------------------------------------
            'Img Node
            oElmEntry = oXML.CreateElement("Img")
            oText = oXML.CreateNode(XmlNodeType.Text, "Img", Nothing)

            oText.Value = Me.getImg()

            oElmEntry.AppendChild(oText)

            oElmRoot.AppendChild(oElmEntry)


            '----------------------------------------------------------------------------------------
            'Path Node
            oElmEntry = oXML.CreateElement("Path")
            oText = oXML.CreateNode(XmlNodeType.Text, "Path", Nothing)

            oText.Value = Me.getPath()

            oElmEntry.AppendChild(oText)

            oElmRoot.AppendChild(oElmEntry)

            '----------------------------------------------------------------------------------------
            'FTP Node
            oElmEntry = oXML.CreateElement("FTP")
            Dim oElmSub As XmlElement

            ' Each FTP location becomes a Path child, and load reads them back in this same order.
            For nIndex = 0 To lst_sFTP.Count() - 1 Step 1
                oElmSub = oXML.CreateElement("Path")
                oText = oXML.CreateNode(XmlNodeType.Text, "Path", Nothing)

                oText.Value = lst_sFTP(nIndex)

                oElmSub.AppendChild(oText)

                oElmEntry.AppendChild(oElmSub)
            Next

            oElmRoot.AppendChild(oElmEntry)

            '----------------------------------------------------------------------------------------
            'Titles Node
            oElmEntry = oXML.CreateElement("Titles")

            For nIndex = 0 To lst_oTitles.Count() - 1 Step 1

                ' Each entry writes itself into the Titles element through saveXML, given the
                ' parent element and the owning document.
                lst_oTitles(nIndex).saveXML(oElmEntry, oXML)

            Next

            oElmRoot.AppendChild(oElmEntry)

            '----------------------------------------------------------------------------------------
            'Text Node
            oElmEntry = oXML.CreateElement("Txts")

            For nIndex = 0 To lst_oTexts.Count() - 1 Step 1

                lst_oTexts(nIndex).saveXML(oElmEntry, oXML)

            Next

            oElmRoot.AppendChild(oElmEntry)

            '----------------------------------------------------------------------------------------
            'Action Node
            oElmEntry = oXML.CreateElement("Action")
            oText = oXML.CreateNode(XmlNodeType.Text, "Action", Nothing)
            oText.Value = Me.getActionParameters()
            oElmEntry.AppendChild(oText)
            ' Type is created as an attribute node and added to the element's attribute
            ' collection, where load reads it back with Attributes("Type").
            oText = oXML.CreateNode(XmlNodeType.Attribute, "Type", Nothing)
            oText.Value = Me.getActionType()
            oElmEntry.Attributes.Append(oText)

            oElmRoot.AppendChild(oElmEntry)

            oXML.Save(sFileName)

            Return (True)

        End Function

        ''' <summary>
        ''' Returns True at once if the image exists at getPath() &amp; getImg(). Otherwise it asks
        ''' FTP.confirmFile about each FTP location in order and moves on while that returns an
        ''' empty string. With no locations it returns False without a message; if no location
        ''' answers, it shows a critical message box and returns False.
        ''' </summary>
        Public Function confirmeIMG(ByRef oFTP As FTP.QUATEVIK_FTP) As Boolean

            Dim nIndex As Integer = 0

            If (IsNothing(oFTP)) Then Return (False)

            If (IO.File.Exists(Me.getPath() & Me.getImg())) Then Return (True)

            If (Me.getNumberOfFTPPath() = 0) Then Return (False)

            ' The loop stops at the first location whose call returns a non-empty string, or when
            ' nIndex reaches the count. Example: with two locations where only the second answers,
            ' nIndex stops at 1, which differs from the count 2, so the method returns True.
            While (FTP.confirmFile(Me.getPath() & Me.getImg(), Me.getFTPPathNumber(nIndex), oFTP) = "") And (nIndex < Me.getNumberOfFTPPath())
                nIndex = nIndex + 1
            End While

            If (nIndex = Me.getNumberOfFTPPath()) Then
                MsgBox("Image not found", MsgBoxStyle.Critical, "Public Class Quatevik_Msg, Public Function confirmeIMG")

                Return (False)
            End If

            Return (True)

        End Function

        Public Sub New()


        End Sub

        ''' <summary>
        ''' Runs load on the given file; its Boolean result is not kept, and exceptions from
        ''' XmlDocument.Load reach the caller.
        ''' </summary>
        Public Sub New(sFilename As String)

            Me.load(sFilename)

        End Sub
    End Class

End Namespace
