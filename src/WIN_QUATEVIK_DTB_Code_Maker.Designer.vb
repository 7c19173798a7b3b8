Imports Quatevik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WIN_QUATEVIK_DTB_Code_Maker
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Me.SAI_FileName = New System.Windows.Forms.TextBox()
        Me.BTN_File = New System.Windows.Forms.Button()
        Me.SAI_Path = New System.Windows.Forms.TextBox()
        Me.BTN_Folder = New System.Windows.Forms.Button()
        Me.LIST_Generators = New System.Windows.Forms.ListBox()
        Me.BTN_Execute = New System.Windows.Forms.Button()
        Me.TXT_Description = New System.Windows.Forms.TextBox()
        Me.PG_Task = New System.Windows.Forms.ProgressBar()
        Me.PG_Total = New System.Windows.Forms.ProgressBar()
        Me.LAB_Progression = New System.Windows.Forms.Label()
        Me.SAI_Prefix = New System.Windows.Forms.TextBox()
        Me.SPLIT_Gegen = New System.Windows.Forms.SplitContainer()
        CType(Me.SPLIT_Gegen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SPLIT_Gegen.Panel1.SuspendLayout()
        Me.SPLIT_Gegen.Panel2.SuspendLayout()
        Me.SPLIT_Gegen.SuspendLayout()
        Me.SuspendLayout()
        '
        'SAI_FileName
        '
        Me.SAI_FileName.AllowDrop = True
        Me.SAI_FileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SAI_FileName.Location = New System.Drawing.Point(91, 12)
        Me.SAI_FileName.MinimumSize = New System.Drawing.Size(4, 25)
        Me.SAI_FileName.Name = "SAI_FileName"
        Me.SAI_FileName.Size = New System.Drawing.Size(600, 25)
        Me.SAI_FileName.TabIndex = 2
        '
        'BTN_File
        '
        Me.BTN_File.Location = New System.Drawing.Point(10, 12)
        Me.BTN_File.MinimumSize = New System.Drawing.Size(75, 25)
        Me.BTN_File.Name = "BTN_File"
        Me.BTN_File.Size = New System.Drawing.Size(75, 25)
        Me.BTN_File.TabIndex = 1
        Me.BTN_File.Text = "File"
        Me.BTN_File.UseVisualStyleBackColor = True
        '
        'SAI_Path
        '
        Me.SAI_Path.AllowDrop = True
        Me.SAI_Path.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SAI_Path.Location = New System.Drawing.Point(91, 43)
        Me.SAI_Path.MinimumSize = New System.Drawing.Size(4, 25)
        Me.SAI_Path.Name = "SAI_Path"
        Me.SAI_Path.Size = New System.Drawing.Size(600, 25)
        Me.SAI_Path.TabIndex = 5
        '
        'BTN_Folder
        '
        Me.BTN_Folder.Location = New System.Drawing.Point(10, 43)
        Me.BTN_Folder.MinimumSize = New System.Drawing.Size(75, 25)
        Me.BTN_Folder.Name = "BTN_Folder"
        Me.BTN_Folder.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Folder.TabIndex = 4
        Me.BTN_Folder.Text = "Folder"
        Me.BTN_Folder.UseVisualStyleBackColor = True
        '
        'LIST_Generators
        '
        Me.LIST_Generators.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LIST_Generators.FormattingEnabled = True
        Me.LIST_Generators.ItemHeight = 16
        Me.LIST_Generators.Location = New System.Drawing.Point(5, 3)
        Me.LIST_Generators.Name = "LIST_Generators"
        Me.LIST_Generators.Size = New System.Drawing.Size(242, 148)
        Me.LIST_Generators.TabIndex = 6
        '
        'BTN_Execute
        '
        Me.BTN_Execute.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Execute.Location = New System.Drawing.Point(697, 11)
        Me.BTN_Execute.MinimumSize = New System.Drawing.Size(75, 25)
        Me.BTN_Execute.Name = "BTN_Execute"
        Me.BTN_Execute.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Execute.TabIndex = 3
        Me.BTN_Execute.Text = "Made It"
        Me.BTN_Execute.UseVisualStyleBackColor = True
        '
        'TXT_Description
        '
        Me.TXT_Description.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TXT_Description.Enabled = False
        Me.TXT_Description.Location = New System.Drawing.Point(3, 3)
        Me.TXT_Description.Multiline = True
        Me.TXT_Description.Name = "TXT_Description"
        Me.TXT_Description.Size = New System.Drawing.Size(498, 144)
        Me.TXT_Description.TabIndex = 7
        '
        'PG_Task
        '
        Me.PG_Task.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PG_Task.Location = New System.Drawing.Point(10, 287)
        Me.PG_Task.Name = "PG_Task"
        Me.PG_Task.Size = New System.Drawing.Size(762, 23)
        Me.PG_Task.TabIndex = 10
        '
        'PG_Total
        '
        Me.PG_Total.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PG_Total.Location = New System.Drawing.Point(10, 233)
        Me.PG_Total.Name = "PG_Total"
        Me.PG_Total.Size = New System.Drawing.Size(764, 23)
        Me.PG_Total.TabIndex = 8
        '
        'LAB_Progression
        '
        Me.LAB_Progression.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LAB_Progression.Location = New System.Drawing.Point(12, 259)
        Me.LAB_Progression.Name = "LAB_Progression"
        Me.LAB_Progression.Size = New System.Drawing.Size(760, 25)
        Me.LAB_Progression.TabIndex = 9
        Me.LAB_Progression.Text = "..."
        Me.LAB_Progression.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SAI_Prefix
        '
        Me.SAI_Prefix.AllowDrop = True
        Me.SAI_Prefix.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SAI_Prefix.Location = New System.Drawing.Point(698, 41)
        Me.SAI_Prefix.MinimumSize = New System.Drawing.Size(4, 25)
        Me.SAI_Prefix.Name = "SAI_Prefix"
        Me.SAI_Prefix.Size = New System.Drawing.Size(74, 25)
        Me.SAI_Prefix.TabIndex = 11
        '
        'SPLIT_Gegen
        '
        Me.SPLIT_Gegen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SPLIT_Gegen.Location = New System.Drawing.Point(10, 74)
        Me.SPLIT_Gegen.Name = "SPLIT_Gegen"
        '
        'SPLIT_Gegen.Panel1
        '
        Me.SPLIT_Gegen.Panel1.Controls.Add(Me.LIST_Generators)
        '
        'SPLIT_Gegen.Panel2
        '
        Me.SPLIT_Gegen.Panel2.Controls.Add(Me.TXT_Description)
        Me.SPLIT_Gegen.Size = New System.Drawing.Size(762, 153)
        Me.SPLIT_Gegen.SplitterDistance = 254
        Me.SPLIT_Gegen.TabIndex = 12
        '
        'WIN_QUATEVIK_DTB_Code_Maker
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 322)
        Me.Controls.Add(Me.SPLIT_Gegen)
        Me.Controls.Add(Me.SAI_Prefix)
        Me.Controls.Add(Me.LAB_Progression)
        Me.Controls.Add(Me.PG_Total)
        Me.Controls.Add(Me.PG_Task)
        Me.Controls.Add(Me.BTN_Execute)
        Me.Controls.Add(Me.SAI_Path)
        Me.Controls.Add(Me.BTN_Folder)
        Me.Controls.Add(Me.SAI_FileName)
        Me.Controls.Add(Me.BTN_File)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(800, 360)
        Me.Name = "WIN_QUATEVIK_DTB_Code_Maker"
        Me.Text = "Code Maker !"
        Me.SPLIT_Gegen.Panel1.ResumeLayout(False)
        Me.SPLIT_Gegen.Panel2.ResumeLayout(False)
        Me.SPLIT_Gegen.Panel2.PerformLayout()
        CType(Me.SPLIT_Gegen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SPLIT_Gegen.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SAI_FileName As System.Windows.Forms.TextBox
    Friend WithEvents BTN_File As System.Windows.Forms.Button
    Friend WithEvents SAI_Path As System.Windows.Forms.TextBox
    Friend WithEvents BTN_Folder As System.Windows.Forms.Button
    Friend WithEvents LIST_Generators As System.Windows.Forms.ListBox
    Friend WithEvents BTN_Execute As System.Windows.Forms.Button
    Friend WithEvents TXT_Description As System.Windows.Forms.TextBox
    Friend WithEvents PG_Task As System.Windows.Forms.ProgressBar
    Friend WithEvents PG_Total As System.Windows.Forms.ProgressBar
    Friend WithEvents LAB_Progression As System.Windows.Forms.Label
    Friend WithEvents SAI_Prefix As System.Windows.Forms.TextBox
    Friend WithEvents SPLIT_Gegen As System.Windows.Forms.SplitContainer
End Class
