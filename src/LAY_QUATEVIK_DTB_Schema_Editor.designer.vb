<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LAY_QUATEVIK_DTB_Schema_Editor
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
        Me.SPLIT_Module_Table = New System.Windows.Forms.SplitContainer()
        Me.BTN_Del_Table = New System.Windows.Forms.Button()
        Me.BTN_Add_Table = New System.Windows.Forms.Button()
        Me.BTN_Del_Module = New System.Windows.Forms.Button()
        Me.BTN_Add_Module = New System.Windows.Forms.Button()
        Me.TREE_Module_Table = New System.Windows.Forms.TreeView()
        Me.PNL_Table = New System.Windows.Forms.Panel()
        CType(Me.SPLIT_Module_Table, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SPLIT_Module_Table.Panel1.SuspendLayout()
        Me.SPLIT_Module_Table.Panel2.SuspendLayout()
        Me.SPLIT_Module_Table.SuspendLayout()
        Me.SuspendLayout()
        '
        'SPLIT_Module_Table
        '
        Me.SPLIT_Module_Table.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SPLIT_Module_Table.Location = New System.Drawing.Point(0, 0)
        Me.SPLIT_Module_Table.Name = "SPLIT_Module_Table"
        '
        'SPLIT_Module_Table.Panel1
        '
        Me.SPLIT_Module_Table.Panel1.Controls.Add(Me.BTN_Del_Table)
        Me.SPLIT_Module_Table.Panel1.Controls.Add(Me.BTN_Add_Table)
        Me.SPLIT_Module_Table.Panel1.Controls.Add(Me.BTN_Del_Module)
        Me.SPLIT_Module_Table.Panel1.Controls.Add(Me.BTN_Add_Module)
        Me.SPLIT_Module_Table.Panel1.Controls.Add(Me.TREE_Module_Table)
        '
        'SPLIT_Module_Table.Panel2
        '
        Me.SPLIT_Module_Table.Panel2.Controls.Add(Me.PNL_Table)
        Me.SPLIT_Module_Table.Size = New System.Drawing.Size(630, 392)
        Me.SPLIT_Module_Table.SplitterDistance = 210
        Me.SPLIT_Module_Table.TabIndex = 0
        '
        'BTN_Del_Table
        '
        Me.BTN_Del_Table.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Del_Table.Location = New System.Drawing.Point(107, 364)
        Me.BTN_Del_Table.Name = "BTN_Del_Table"
        Me.BTN_Del_Table.Size = New System.Drawing.Size(100, 25)
        Me.BTN_Del_Table.TabIndex = 4
        Me.BTN_Del_Table.Text = "Delete Table"
        Me.BTN_Del_Table.UseVisualStyleBackColor = True
        '
        'BTN_Add_Table
        '
        Me.BTN_Add_Table.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Add_Table.Location = New System.Drawing.Point(4, 364)
        Me.BTN_Add_Table.Name = "BTN_Add_Table"
        Me.BTN_Add_Table.Size = New System.Drawing.Size(100, 25)
        Me.BTN_Add_Table.TabIndex = 3
        Me.BTN_Add_Table.Text = "Add Table"
        Me.BTN_Add_Table.UseVisualStyleBackColor = True
        '
        'BTN_Del_Module
        '
        Me.BTN_Del_Module.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Del_Module.Location = New System.Drawing.Point(107, 333)
        Me.BTN_Del_Module.Name = "BTN_Del_Module"
        Me.BTN_Del_Module.Size = New System.Drawing.Size(100, 25)
        Me.BTN_Del_Module.TabIndex = 2
        Me.BTN_Del_Module.Text = "Delete Module"
        Me.BTN_Del_Module.UseVisualStyleBackColor = True
        '
        'BTN_Add_Module
        '
        Me.BTN_Add_Module.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Add_Module.Location = New System.Drawing.Point(4, 333)
        Me.BTN_Add_Module.Name = "BTN_Add_Module"
        Me.BTN_Add_Module.Size = New System.Drawing.Size(100, 25)
        Me.BTN_Add_Module.TabIndex = 1
        Me.BTN_Add_Module.Text = "Add Module"
        Me.BTN_Add_Module.UseVisualStyleBackColor = True
        '
        'TREE_Module_Table
        '
        Me.TREE_Module_Table.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TREE_Module_Table.Location = New System.Drawing.Point(4, 4)
        Me.TREE_Module_Table.Name = "TREE_Module_Table"
        Me.TREE_Module_Table.Size = New System.Drawing.Size(203, 323)
        Me.TREE_Module_Table.TabIndex = 0
        '
        'PNL_Table
        '
        Me.PNL_Table.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PNL_Table.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.PNL_Table.Location = New System.Drawing.Point(4, 4)
        Me.PNL_Table.Name = "PNL_Table"
        Me.PNL_Table.Size = New System.Drawing.Size(409, 385)
        Me.PNL_Table.TabIndex = 0
        '
        'LAY_QUATEVIK_DTB_Schema_Editor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SPLIT_Module_Table)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "LAY_QUATEVIK_DTB_Schema_Editor"
        Me.Size = New System.Drawing.Size(630, 392)
        Me.SPLIT_Module_Table.Panel1.ResumeLayout(False)
        Me.SPLIT_Module_Table.Panel2.ResumeLayout(False)
        CType(Me.SPLIT_Module_Table, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SPLIT_Module_Table.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SPLIT_Module_Table As System.Windows.Forms.SplitContainer
    Friend WithEvents BTN_Del_Table As System.Windows.Forms.Button
    Friend WithEvents BTN_Add_Table As System.Windows.Forms.Button
    Friend WithEvents BTN_Del_Module As System.Windows.Forms.Button
    Friend WithEvents BTN_Add_Module As System.Windows.Forms.Button
    Friend WithEvents TREE_Module_Table As System.Windows.Forms.TreeView
    Friend WithEvents PNL_Table As System.Windows.Forms.Panel

End Class
