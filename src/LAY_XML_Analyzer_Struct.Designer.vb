<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LAY_XML_Analyzer_Struct
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.SPLIT_TxtTreeValue = New System.Windows.Forms.SplitContainer
        Me.RICHTXT_XMLText = New System.Windows.Forms.RichTextBox
        Me.SPLIT_TreeValue = New System.Windows.Forms.SplitContainer
        Me.TREE_XmlNodes = New System.Windows.Forms.TreeView
        Me.BTN_Add = New System.Windows.Forms.Button
        Me.TLP_Attributs = New System.Windows.Forms.TableLayoutPanel
        Me.BTN_Modify = New System.Windows.Forms.Button
        Me.BTN_Reset = New System.Windows.Forms.Button
        Me.SAI_Text = New System.Windows.Forms.TextBox
        Me.LAB_Text = New System.Windows.Forms.Label
        Me.OPT_TreeNode = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OPT_TreeNode_Add = New System.Windows.Forms.ToolStripMenuItem
        Me.OPT_TreeNode_Delete = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.SPLIT_TxtTreeValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SPLIT_TxtTreeValue.Panel1.SuspendLayout()
        Me.SPLIT_TxtTreeValue.Panel2.SuspendLayout()
        Me.SPLIT_TxtTreeValue.SuspendLayout()
        CType(Me.SPLIT_TreeValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SPLIT_TreeValue.Panel1.SuspendLayout()
        Me.SPLIT_TreeValue.Panel2.SuspendLayout()
        Me.SPLIT_TreeValue.SuspendLayout()
        Me.OPT_TreeNode.SuspendLayout()
        Me.SuspendLayout()
        '
        'SPLIT_TxtTreeValue
        '
        Me.SPLIT_TxtTreeValue.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SPLIT_TxtTreeValue.Location = New System.Drawing.Point(0, 0)
        Me.SPLIT_TxtTreeValue.MinimumSize = New System.Drawing.Size(612, 349)
        Me.SPLIT_TxtTreeValue.Name = "SPLIT_TxtTreeValue"
        '
        'SPLIT_TxtTreeValue.Panel1
        '
        Me.SPLIT_TxtTreeValue.Panel1.Controls.Add(Me.RICHTXT_XMLText)
        Me.SPLIT_TxtTreeValue.Panel1MinSize = 200
        '
        'SPLIT_TxtTreeValue.Panel2
        '
        Me.SPLIT_TxtTreeValue.Panel2.Controls.Add(Me.SPLIT_TreeValue)
        Me.SPLIT_TxtTreeValue.Panel2MinSize = 400
        Me.SPLIT_TxtTreeValue.Size = New System.Drawing.Size(612, 349)
        Me.SPLIT_TxtTreeValue.SplitterDistance = 204
        Me.SPLIT_TxtTreeValue.TabIndex = 0
        '
        'RICHTXT_XMLText
        '
        Me.RICHTXT_XMLText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RICHTXT_XMLText.Location = New System.Drawing.Point(4, 4)
        Me.RICHTXT_XMLText.Name = "RICHTXT_XMLText"
        Me.RICHTXT_XMLText.ReadOnly = True
        Me.RICHTXT_XMLText.Size = New System.Drawing.Size(197, 342)
        Me.RICHTXT_XMLText.TabIndex = 0
        Me.RICHTXT_XMLText.Text = ""
        '
        'SPLIT_TreeValue
        '
        Me.SPLIT_TreeValue.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SPLIT_TreeValue.Location = New System.Drawing.Point(0, 0)
        Me.SPLIT_TreeValue.Name = "SPLIT_TreeValue"
        '
        'SPLIT_TreeValue.Panel1
        '
        Me.SPLIT_TreeValue.Panel1.Controls.Add(Me.TREE_XmlNodes)
        Me.SPLIT_TreeValue.Panel1MinSize = 200
        '
        'SPLIT_TreeValue.Panel2
        '
        Me.SPLIT_TreeValue.Panel2.Controls.Add(Me.BTN_Add)
        Me.SPLIT_TreeValue.Panel2.Controls.Add(Me.TLP_Attributs)
        Me.SPLIT_TreeValue.Panel2.Controls.Add(Me.BTN_Modify)
        Me.SPLIT_TreeValue.Panel2.Controls.Add(Me.BTN_Reset)
        Me.SPLIT_TreeValue.Panel2.Controls.Add(Me.SAI_Text)
        Me.SPLIT_TreeValue.Panel2.Controls.Add(Me.LAB_Text)
        Me.SPLIT_TreeValue.Panel2MinSize = 200
        Me.SPLIT_TreeValue.Size = New System.Drawing.Size(404, 349)
        Me.SPLIT_TreeValue.SplitterDistance = 200
        Me.SPLIT_TreeValue.TabIndex = 0
        '
        'TREE_XmlNodes
        '
        Me.TREE_XmlNodes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TREE_XmlNodes.ContextMenuStrip = Me.OPT_TreeNode
        Me.TREE_XmlNodes.Location = New System.Drawing.Point(4, 4)
        Me.TREE_XmlNodes.Name = "TREE_XmlNodes"
        Me.TREE_XmlNodes.Size = New System.Drawing.Size(193, 342)
        Me.TREE_XmlNodes.TabIndex = 0
        '
        'BTN_Add
        '
        Me.BTN_Add.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Add.Location = New System.Drawing.Point(122, 62)
        Me.BTN_Add.Name = "BTN_Add"
        Me.BTN_Add.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Add.TabIndex = 4
        Me.BTN_Add.Text = "Add"
        Me.BTN_Add.UseVisualStyleBackColor = True
        '
        'TLP_Attributs
        '
        Me.TLP_Attributs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TLP_Attributs.AutoScroll = True
        Me.TLP_Attributs.ColumnCount = 1
        Me.TLP_Attributs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TLP_Attributs.Location = New System.Drawing.Point(3, 93)
        Me.TLP_Attributs.Name = "TLP_Attributs"
        Me.TLP_Attributs.RowCount = 2
        Me.TLP_Attributs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TLP_Attributs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TLP_Attributs.Size = New System.Drawing.Size(194, 253)
        Me.TLP_Attributs.TabIndex = 5
        '
        'BTN_Modify
        '
        Me.BTN_Modify.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Modify.Location = New System.Drawing.Point(122, 4)
        Me.BTN_Modify.Name = "BTN_Modify"
        Me.BTN_Modify.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Modify.TabIndex = 1
        Me.BTN_Modify.Text = "Modify"
        Me.BTN_Modify.UseVisualStyleBackColor = True
        '
        'BTN_Reset
        '
        Me.BTN_Reset.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Reset.Location = New System.Drawing.Point(41, 3)
        Me.BTN_Reset.Name = "BTN_Reset"
        Me.BTN_Reset.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Reset.TabIndex = 0
        Me.BTN_Reset.Text = "Reset"
        Me.BTN_Reset.UseVisualStyleBackColor = True
        '
        'SAI_Text
        '
        Me.SAI_Text.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SAI_Text.Location = New System.Drawing.Point(97, 33)
        Me.SAI_Text.Name = "SAI_Text"
        Me.SAI_Text.Size = New System.Drawing.Size(100, 23)
        Me.SAI_Text.TabIndex = 3
        '
        'LAB_Text
        '
        Me.LAB_Text.Location = New System.Drawing.Point(10, 33)
        Me.LAB_Text.Name = "LAB_Text"
        Me.LAB_Text.Size = New System.Drawing.Size(80, 25)
        Me.LAB_Text.TabIndex = 2
        Me.LAB_Text.Text = "Node Text"
        Me.LAB_Text.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OPT_TreeNode
        '
        Me.OPT_TreeNode.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OPT_TreeNode_Add, Me.OPT_TreeNode_Delete})
        Me.OPT_TreeNode.Name = "OPT_TreeNode"
        Me.OPT_TreeNode.Size = New System.Drawing.Size(143, 48)
        '
        'OPT_TreeNode_Add
        '
        Me.OPT_TreeNode_Add.Name = "OPT_TreeNode_Add"
        Me.OPT_TreeNode_Add.Size = New System.Drawing.Size(142, 22)
        Me.OPT_TreeNode_Add.Text = "Add Element"
        '
        'OPT_TreeNode_Delete
        '
        Me.OPT_TreeNode_Delete.Name = "OPT_TreeNode_Delete"
        Me.OPT_TreeNode_Delete.Size = New System.Drawing.Size(142, 22)
        Me.OPT_TreeNode_Delete.Text = "Delete"
        '
        'LAY_XML_Analyzer_Struct
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SPLIT_TxtTreeValue)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "LAY_XML_Analyzer_Struct"
        Me.Size = New System.Drawing.Size(612, 349)
        Me.SPLIT_TxtTreeValue.Panel1.ResumeLayout(False)
        Me.SPLIT_TxtTreeValue.Panel2.ResumeLayout(False)
        CType(Me.SPLIT_TxtTreeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SPLIT_TxtTreeValue.ResumeLayout(False)
        Me.SPLIT_TreeValue.Panel1.ResumeLayout(False)
        Me.SPLIT_TreeValue.Panel2.ResumeLayout(False)
        Me.SPLIT_TreeValue.Panel2.PerformLayout()
        CType(Me.SPLIT_TreeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SPLIT_TreeValue.ResumeLayout(False)
        Me.OPT_TreeNode.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SPLIT_TxtTreeValue As System.Windows.Forms.SplitContainer
    Friend WithEvents SPLIT_TreeValue As System.Windows.Forms.SplitContainer
    Friend WithEvents RICHTXT_XMLText As System.Windows.Forms.RichTextBox
    Friend WithEvents TREE_XmlNodes As System.Windows.Forms.TreeView
    Friend WithEvents LAB_Text As System.Windows.Forms.Label
    Friend WithEvents BTN_Modify As System.Windows.Forms.Button
    Friend WithEvents BTN_Reset As System.Windows.Forms.Button
    Friend WithEvents SAI_Text As System.Windows.Forms.TextBox
    Friend WithEvents TLP_Attributs As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BTN_Add As System.Windows.Forms.Button
    Friend WithEvents OPT_TreeNode As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OPT_TreeNode_Add As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OPT_TreeNode_Delete As System.Windows.Forms.ToolStripMenuItem

End Class
