<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WIN_QUATEVIK_DTB_Management
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.OPT_Files = New System.Windows.Forms.ToolStripMenuItem()
        Me.OPT_Files_Import = New System.Windows.Forms.ToolStripMenuItem()
        Me.OPT_Files_Quit = New System.Windows.Forms.ToolStripMenuItem()
        Me.OPT_Edition = New System.Windows.Forms.ToolStripMenuItem()
        Me.OPT_Edition_Query = New System.Windows.Forms.ToolStripMenuItem()
        Me.OPT_Load_Query = New System.Windows.Forms.ToolStripMenuItem()
        Me.OPT_Compact = New System.Windows.Forms.ToolStripMenuItem()
        Me.OPT_Compact_CreateDTB = New System.Windows.Forms.ToolStripMenuItem()
        Me.OPT_Compact_Attach = New System.Windows.Forms.ToolStripMenuItem()
        Me.OPT_Compact_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.OPT_Compact_detach = New System.Windows.Forms.ToolStripMenuItem()
        Me.OPT_Compact_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.TREE_Databases = New System.Windows.Forms.TreeView()
        Me.OPT_Tree_Menu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OPT_Tree_NewQuery = New System.Windows.Forms.ToolStripMenuItem()
        Me.TBCTRL_Query = New System.Windows.Forms.TabControl()
        Me.SPLIT_Query = New System.Windows.Forms.SplitContainer()
        Me.OPT_Tree_LoadQuery = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.OPT_Tree_Menu.SuspendLayout()
        CType(Me.SPLIT_Query, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SPLIT_Query.Panel1.SuspendLayout()
        Me.SPLIT_Query.Panel2.SuspendLayout()
        Me.SPLIT_Query.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AllowDrop = True
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OPT_Files, Me.OPT_Edition, Me.OPT_Compact})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'OPT_Files
        '
        Me.OPT_Files.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OPT_Files_Import, Me.OPT_Files_Quit})
        Me.OPT_Files.Name = "OPT_Files"
        Me.OPT_Files.Size = New System.Drawing.Size(42, 20)
        Me.OPT_Files.Text = "Files"
        '
        'OPT_Files_Import
        '
        Me.OPT_Files_Import.Name = "OPT_Files_Import"
        Me.OPT_Files_Import.Size = New System.Drawing.Size(131, 22)
        Me.OPT_Files_Import.Text = "ImportDTB"
        '
        'OPT_Files_Quit
        '
        Me.OPT_Files_Quit.Name = "OPT_Files_Quit"
        Me.OPT_Files_Quit.Size = New System.Drawing.Size(131, 22)
        Me.OPT_Files_Quit.Text = "Quit"
        '
        'OPT_Edition
        '
        Me.OPT_Edition.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OPT_Edition_Query, Me.OPT_Load_Query})
        Me.OPT_Edition.Name = "OPT_Edition"
        Me.OPT_Edition.Size = New System.Drawing.Size(56, 20)
        Me.OPT_Edition.Text = "Edition"
        '
        'OPT_Edition_Query
        '
        Me.OPT_Edition_Query.Name = "OPT_Edition_Query"
        Me.OPT_Edition_Query.Size = New System.Drawing.Size(152, 22)
        Me.OPT_Edition_Query.Text = "New Query"
        '
        'OPT_Load_Query
        '
        Me.OPT_Load_Query.Name = "OPT_Load_Query"
        Me.OPT_Load_Query.Size = New System.Drawing.Size(152, 22)
        Me.OPT_Load_Query.Text = "Load Query"
        '
        'OPT_Compact
        '
        Me.OPT_Compact.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OPT_Compact_CreateDTB, Me.OPT_Compact_Attach, Me.OPT_Compact_Copy, Me.OPT_Compact_detach, Me.OPT_Compact_Delete})
        Me.OPT_Compact.Name = "OPT_Compact"
        Me.OPT_Compact.Size = New System.Drawing.Size(68, 20)
        Me.OPT_Compact.Text = "Compact"
        '
        'OPT_Compact_CreateDTB
        '
        Me.OPT_Compact_CreateDTB.Name = "OPT_Compact_CreateDTB"
        Me.OPT_Compact_CreateDTB.Size = New System.Drawing.Size(129, 22)
        Me.OPT_Compact_CreateDTB.Text = "CreateDTB"
        '
        'OPT_Compact_Attach
        '
        Me.OPT_Compact_Attach.Name = "OPT_Compact_Attach"
        Me.OPT_Compact_Attach.Size = New System.Drawing.Size(129, 22)
        Me.OPT_Compact_Attach.Text = "Attach"
        '
        'OPT_Compact_Copy
        '
        Me.OPT_Compact_Copy.Name = "OPT_Compact_Copy"
        Me.OPT_Compact_Copy.Size = New System.Drawing.Size(129, 22)
        Me.OPT_Compact_Copy.Text = "Copy DTB"
        '
        'OPT_Compact_detach
        '
        Me.OPT_Compact_detach.Name = "OPT_Compact_detach"
        Me.OPT_Compact_detach.Size = New System.Drawing.Size(129, 22)
        Me.OPT_Compact_detach.Text = "Detach"
        '
        'OPT_Compact_Delete
        '
        Me.OPT_Compact_Delete.Name = "OPT_Compact_Delete"
        Me.OPT_Compact_Delete.Size = New System.Drawing.Size(129, 22)
        Me.OPT_Compact_Delete.Text = "Delete"
        '
        'TREE_Databases
        '
        Me.TREE_Databases.AllowDrop = True
        Me.TREE_Databases.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TREE_Databases.ContextMenuStrip = Me.OPT_Tree_Menu
        Me.TREE_Databases.Location = New System.Drawing.Point(3, 3)
        Me.TREE_Databases.MinimumSize = New System.Drawing.Size(150, 100)
        Me.TREE_Databases.Name = "TREE_Databases"
        Me.TREE_Databases.Scrollable = False
        Me.TREE_Databases.Size = New System.Drawing.Size(150, 508)
        Me.TREE_Databases.TabIndex = 3
        '
        'OPT_Tree_Menu
        '
        Me.OPT_Tree_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OPT_Tree_NewQuery, Me.OPT_Tree_LoadQuery})
        Me.OPT_Tree_Menu.Name = "OPT_Tree_Menu"
        Me.OPT_Tree_Menu.Size = New System.Drawing.Size(153, 70)
        '
        'OPT_Tree_NewQuery
        '
        Me.OPT_Tree_NewQuery.Name = "OPT_Tree_NewQuery"
        Me.OPT_Tree_NewQuery.Size = New System.Drawing.Size(152, 22)
        Me.OPT_Tree_NewQuery.Text = "New Query"
        '
        'TBCTRL_Query
        '
        Me.TBCTRL_Query.AllowDrop = True
        Me.TBCTRL_Query.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TBCTRL_Query.Location = New System.Drawing.Point(3, 3)
        Me.TBCTRL_Query.Name = "TBCTRL_Query"
        Me.TBCTRL_Query.SelectedIndex = 0
        Me.TBCTRL_Query.Size = New System.Drawing.Size(596, 508)
        Me.TBCTRL_Query.TabIndex = 5
        '
        'SPLIT_Query
        '
        Me.SPLIT_Query.AllowDrop = True
        Me.SPLIT_Query.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SPLIT_Query.Location = New System.Drawing.Point(16, 35)
        Me.SPLIT_Query.Name = "SPLIT_Query"
        '
        'SPLIT_Query.Panel1
        '
        Me.SPLIT_Query.Panel1.AllowDrop = True
        Me.SPLIT_Query.Panel1.Controls.Add(Me.TREE_Databases)
        '
        'SPLIT_Query.Panel2
        '
        Me.SPLIT_Query.Panel2.AllowDrop = True
        Me.SPLIT_Query.Panel2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.SPLIT_Query.Panel2.Controls.Add(Me.TBCTRL_Query)
        Me.SPLIT_Query.Size = New System.Drawing.Size(756, 514)
        Me.SPLIT_Query.SplitterDistance = 150
        Me.SPLIT_Query.TabIndex = 7
        '
        'OPT_Tree_LoadQuery
        '
        Me.OPT_Tree_LoadQuery.Name = "OPT_Tree_LoadQuery"
        Me.OPT_Tree_LoadQuery.Size = New System.Drawing.Size(152, 22)
        Me.OPT_Tree_LoadQuery.Text = "Load Query"
        '
        'WIN_QUATEVIK_DTB_Management
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.SPLIT_Query)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "WIN_QUATEVIK_DTB_Management"
        Me.Text = "WIN_QUATEVIK_DTB_Management"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.OPT_Tree_Menu.ResumeLayout(False)
        Me.SPLIT_Query.Panel1.ResumeLayout(False)
        Me.SPLIT_Query.Panel2.ResumeLayout(False)
        CType(Me.SPLIT_Query, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SPLIT_Query.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents OPT_Files As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OPT_Files_Import As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OPT_Files_Quit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OPT_Edition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OPT_Compact As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OPT_Edition_Query As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OPT_Compact_CreateDTB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OPT_Compact_Attach As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OPT_Compact_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OPT_Compact_detach As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OPT_Compact_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TREE_Databases As System.Windows.Forms.TreeView
    Friend WithEvents TBCTRL_Query As System.Windows.Forms.TabControl
    Friend WithEvents SPLIT_Query As System.Windows.Forms.SplitContainer
    Friend WithEvents OPT_Tree_Menu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OPT_Tree_NewQuery As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OPT_Load_Query As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OPT_Tree_LoadQuery As System.Windows.Forms.ToolStripMenuItem
End Class
