Imports System.Xml

''' <summary>
''' Panel that shows an XmlDocument as raw text and as a tree, and edits the selected element's
''' text, attributes and children directly in that document.
''' </summary>
Public Class LAY_XML_Analyzer_Struct

#Region "___FIELDS___"

    'PROPERTIES
    Protected xmlDocument As XmlDocument = Nothing
    Protected lst_sAttributs As List(Of String) = Nothing

#End Region


#Region "___CONSTRUCTORS___"
    ''' <summary>
    ''' Private, so outside code can only build this control by passing a document; here init gets
    ''' Nothing, so nothing is drawn.
    ''' </summary>
    Private Sub New()
        Me.InitializeComponent()
        Me.init(Nothing)
    End Sub

    ''' <summary>
    ''' A Nothing document makes init return False and leaves the text box and tree empty.
    ''' </summary>
    Public Sub New(ByRef xmlDoc As XmlDocument)
        Me.InitializeComponent()
        Me.init(xmlDoc)
    End Sub
#End Region


#Region "___WORKS___"
    ''' <summary>
    ''' Initialise UserControl
    ''' </summary>
    ''' <returns>process success</returns>
    Public Function init(ByRef xmlDoc As XmlDocument) As Boolean
        'init attribut name list
        lst_sAttributs = New Generic.List(Of String)

        'xml open control
        If IsNothing(xmlDoc) Then
            'nothing to do 
            Return False
        Else
            'we will plot
            xmlDocument = xmlDoc
            ' The field must be set before plots, which reads it rather than a parameter.
            Me.plots()
            Return True
        End If
    End Function


    ''' <summary>
    ''' Draw xml structure and xml nodes
    ''' </summary>
    ''' <returns>process success</returns>
    Public Function plots() As Boolean
        ' No document means no drawing; the text box and tree keep their current contents.
        If IsNothing(xmlDocument) Then
            Return False
        End If

        'fill textbox
        RICHTXT_XMLText.Text = xmlDocument.InnerXml

        'fill xml node treeview
        Quatevik_Tools.TREE_plotsXML(TREE_XmlNodes, xmlDocument, 0)

        'expand all nodes
        TREE_XmlNodes.ExpandAll()
        Return True
    End Function


    ''' <summary>
    ''' Use for draw attributs items
    ''' </summary>
    ''' <param name="oNode">treenode selected</param>
    ''' <returns>process success</returns>
    Public Function nodeAttributs(ByRef oNode As TreeNode) As Boolean
        ' The list and panel are cleared before the node test, so a Nothing node leaves both empty
        ' and returns False.
        Dim sPath As String = ""
        Dim nNbrAttr As Integer = 0
        Dim iAttr As Integer = 0
        Dim oX As LAY_XML_Analyzer_Attribut = Nothing

        'att names list clean
        lst_sAttributs.Clear()

        'tableauLayoutPanel clean
        Dim oOlds(TLP_Attributs.Controls.Count - 1) As Control
        TLP_Attributs.Controls.CopyTo(oOlds, 0)
        TLP_Attributs.Controls.Clear()
        For Each oOld As Control In oOlds
            oOld.Dispose()
        Next

        'test oNode
        If IsSomething(oNode) Then

            'get path from selected node 
            sPath = oNode.Tag.ToString

            'get attrbutes exists
            lst_sAttributs = Quatevik_Tools.XML_GetAttributNames(xmlDocument, sPath)

            'get attrs number
            nNbrAttr = lst_sAttributs.Count

            'loop on existing XML attributs
            While iAttr < nNbrAttr

                'create control for attributs
                oX = New LAY_XML_Analyzer_Attribut(xmlDocument, sPath, lst_sAttributs.Item(iAttr))
                ' Width is taken from the panel at creation; the anchor then stretches the control
                ' within its cell.
                oX.Width = TLP_Attributs.Width
                oX.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

                'add events
                AddHandler oX.eDelete, AddressOf HANDLER_DeleteAttribut

                'add to current panel
                TLP_Attributs.Controls.Add(oX)

                'next
                iAttr += 1
            End While
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Detail of the select node 
    ''' </summary>
    ''' <returns>process success</returns>
    Public Function detailNode() As Boolean
        Dim oNode As TreeNode = Nothing
        Dim sPath As String = ""

        oNode = TREE_XmlNodes.SelectedNode


        If IsSomething(oNode) Then
            'somthing selected
            If oNode.Tag.ToString <> "" Then
                'path read
                sPath = oNode.Tag.ToString

                'try to read xml node value
                SAI_Text.Text = Quatevik_Tools.XML_Read(xmlDocument, sPath, "")

                'get Attributes for the selected node
                'add name/value
                Me.nodeAttributs(oNode)
                Return True
            End If
        Else
            SAI_Text.Text = ""
        End If
        ' Also reached when the tag is empty; the text box and attribute panel then keep the
        ' previous node's values.
        Return False
    End Function


    ''' <summary>
    ''' Use for remove an attribut of the selected treenode
    ''' </summary>
    ''' <param name="oLAY_">Associate analysis control</param>
    ''' <returns>process success</returns>
    Public Function deleteAttribut(ByRef oLAY_ As LAY_XML_Analyzer_Attribut) As Boolean
        Dim oNode As TreeNode = Nothing
        Dim bpResult As Boolean = False

        oNode = TREE_XmlNodes.SelectedNode

        If IsNothing(oNode) Then
            ' Nothing converts to False in a Boolean function, so this is a plain failure.
            Return Nothing
        End If

        'remove this attribut
        bpResult = Quatevik_Tools.XML_Remove_Attribut(xmlDocument, _
                                                      oNode.Tag.ToString, _
                                                      oLAY_.getsAttributName() _
                                                      )

        'redraw all
        Return Me.detailNode() And bpResult
    End Function

#End Region

#Region "___NODES___"
    ''' <summary>
    ''' To save the node 
    ''' </summary>
    ''' <returns>process success</returns>
    Public Function saveNode() As Boolean
        ' Every panel control is cast to LAY_XML_Analyzer_Attribut; nodeAttributs only adds that
        ' type, so anything else added there would throw here.
        Dim oNode As TreeNode = Nothing
        Dim sPath As String = ""
        Dim bpResult As Boolean = False
        Dim iControls As Integer = 0
        Dim iCpt As Integer = 0
        Dim oXi As LAY_XML_Analyzer_Attribut = Nothing

        'get selected node
        oNode = TREE_XmlNodes.SelectedNode

        'test iref valid
        If IsNothing(oNode) Then
            Return Nothing
        End If


        'get node path 
        sPath = oNode.Tag.ToString

        'value
        bpResult = Quatevik_Tools.XML_Write_Value(xmlDocument, sPath, SAI_Text.Text)

        'all attributs
        '--------------------

        'number of controls 
        iControls = TLP_Attributs.Controls.Count

        'loop
        While iCpt < iControls

            'get in xmlattribut
            oXi = DirectCast(TLP_Attributs.Controls.Item(iCpt), LAY_XML_Analyzer_Attribut)

            'save the attribut
            bpResult = bpResult And oXi.save()

            'next
            iCpt += 1
        End While

        Return bpResult
    End Function


    ''' <summary>
    ''' Add attribut
    ''' </summary>
    ''' <returns>process success</returns>
    Public Function addAttribut() As Boolean
        ' Rejects a blank name or one already on the element; a new attribute is written with an
        ' empty value.
        Dim oNode As TreeNode = Nothing
        Dim sAttributName As String = ""
        Dim sPath As String = ""
        Dim lst_Attributs As List(Of String) = Nothing
        Dim bpResult As Boolean = False
        Dim ipos As Integer = 0
        Dim ipos2 As Integer = 0

        'init list
        lst_Attributs = Nothing

        'get the node
        oNode = TREE_XmlNodes.SelectedNode

        'process result
        bpResult = False

        'control ref
        If IsNothing(oNode) Then
            Return Nothing
        End If

        'get attributName
        sAttributName = InputBox("Enter the new attribut name")

        'test entry
        If NoSpace(sAttributName) = "" Then
            'bad user !
            MsgBox("No valid attribut name", MsgBoxStyle.Exclamation, "Sorry :(")
            Return False
        End If

        'get node path
        sPath = oNode.Tag.ToString


        'get attributs list
        lst_Attributs = Quatevik_Tools.XML_GetAttributNames(xmlDocument, sPath)

        'exists ?
        ipos = Quatevik_Tools.Find(sAttributName, lst_Attributs)

        'control existing attributs
        If ipos >= 0 Then
            'bad user !
            MsgBox("This attribut already exists!", MsgBoxStyle.Exclamation, "Sorry :(")
            Return False
        End If

        'add this attribut name/value
        bpResult = Quatevik_Tools.XML_Write_Attribut(xmlDocument, _
                                                      sPath, _
                                                      sAttributName, _
                                                      "" _
                                                      )


        'redraw all
        bpResult = Me.detailNode() And bpResult

        Return bpResult
    End Function
#End Region


#Region "___NODE_STRUCTURE___"
    ''' <summary>
    ''' Removes the selected element, then rebuilds the tree and detail view; returns False when
    ''' nothing is selected.
    ''' </summary>
    Public Function deleteNode() As Boolean
        Dim oNode As TreeNode = Nothing
        Dim sPath As String = ""
        Dim bpResult As Boolean = False

        'get element 
        oNode = TREE_XmlNodes.SelectedNode

        'control ref
        If IsNothing(oNode) Then
            Return Nothing
        End If

        'delete element
        bpResult = Quatevik_Tools.XML_Remove_Element(xmlDocument, oNode.Tag.ToString)
        ' And does not short-circuit, so the tree is redrawn and the detail refreshed even when
        ' the removal failed.
        bpResult = bpResult And Me.plots()
        bpResult = bpResult And Me.detailNode()
        Return bpResult
    End Function
    ''' <summary>
    ''' Add new element in the selected node
    ''' </summary>
    ''' <returns>process success</returns>
    Public Function addNode() As Boolean
        Dim oElement As XmlElement = Nothing
        Dim oNode As TreeNode = Nothing
        Dim lst_Nodes As List(Of XmlNode) = Nothing
        Dim sElementName As String = ""
        Dim sPath As String = ""
        Dim iCpt As Integer = 0
        Dim iCpt2 As Integer = 0
        Dim iTotal As Integer = 0
        Dim bpResult As Boolean = False

        'get oNode
        oNode = TREE_XmlNodes.SelectedNode

        'control ref
        If IsNothing(oNode) Then
            Return Nothing
        End If

        'get selected node path
        sPath = oNode.Tag.ToString

        'control ref
        If Quatevik_Tools.NoSpace(sPath) = "" Then
            ' A blank tag gives no element path to add under.
            Return Nothing
        End If

        'get xml node selected
        oElement = Quatevik_Tools.XML_GetElementInline(xmlDocument, sPath)

        'control ref
        If IsNothing(oElement) Then
            Return Nothing
        End If


        'get elementName
        sElementName = InputBox("Choose a new node name", "Add node")

        'control ref
        If NoSpace(sElementName) = "" OrElse Not XmlReader.IsName(sElementName) OrElse sElementName.Contains(".") Then
            Return Nothing
        End If

        'search if element already exists 
        lst_Nodes = Quatevik_Tools.XML_GetElementsByTagName(oElement, sElementName)

        'get the number of nodes found
        iTotal = lst_Nodes.Count

        'count nodes with the same name
        While iCpt < iTotal

            'same node name
            If lst_Nodes.Item(iCpt).Name = sElementName Then
                'count it
                iCpt2 += 1
            End If

            'next
            iCpt += 1
        End While

        ' The index is the count of existing same-name children; with two "child" elements found,
        ' the path ends in ".child[2]".
        oElement = Quatevik_Tools.XML_CreatePath(xmlDocument, sPath & "." & sElementName & "[" & iCpt2.ToString & "]")

        bpResult = IsSomething(oElement)

        'redraw all
        bpResult = bpResult And Me.plots()
        ' As in deleteNode, And runs both redraws even if creation failed.
        bpResult = bpResult And Me.detailNode()


        Return bpResult
    End Function

#End Region

#Region "___EVENTS___"
    ''' <summary>
    ''' The sender is always the attribute control this handler was attached to in nodeAttributs.
    ''' </summary>
    Private Sub HANDLER_DeleteAttribut(ByVal sender As Object, ByVal e As System.EventArgs)
        'delete attribut from xml
        Me.deleteAttribut(DirectCast(sender, LAY_XML_Analyzer_Attribut))
    End Sub

    ''' <summary>
    ''' Each selection change re-reads from the document, so unsaved edits in the text box and
    ''' attribute controls are lost.
    ''' </summary>
    Private Sub TREE_XmlNodes_Select(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TREE_XmlNodes.AfterSelect
        'xml value + sub attribut
        Me.detailNode()
    End Sub

    ''' <summary>
    ''' Re-reads the selected node from the document, discarding edits not yet saved with Modify.
    ''' </summary>
    Private Sub BTN_Reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Reset.Click
        'redraw current
        Me.detailNode()
    End Sub

    Private Sub BTN_Modify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Modify.Click
        'modify current
        Me.saveNode()
    End Sub

    Private Sub SAI_Text_enter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SAI_Text.KeyUp
        'test key Enter 
        If e.KeyCode = Keys.Enter Then
            NotDevYet()
        End If
    End Sub

    Private Sub BTN_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Add.Click
        'add new attribut
        Me.addAttribut()
    End Sub

    Private Sub OPT_TreeNode_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_TreeNode_Add.Click
        'add new node
        Me.addNode()
    End Sub

    Private Sub OPT_TreeNode_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_TreeNode_Delete.Click
        'delete node
        Me.deleteNode()
    End Sub
#End Region

End Class
