<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WIN_QUATEVIK_DTB_Query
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

    'requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGV_Resultat = New System.Windows.Forms.DataGridView()
        Me.OPT_DGV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OPT_ExportToXLS = New System.Windows.Forms.ToolStripMenuItem()
        Me.BTN_Executer = New System.Windows.Forms.Button()
        Me.SAI_Query = New System.Windows.Forms.TextBox()
        Me.PG_Query_Advancement = New System.Windows.Forms.ProgressBar()
        Me.BTN_XLS = New System.Windows.Forms.Button()
        Me.SAI_FileName = New System.Windows.Forms.TextBox()
        Me.BTN_FIle = New System.Windows.Forms.Button()
        CType(Me.DGV_Resultat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OPT_DGV.SuspendLayout()
        Me.SuspendLayout()
        '
        'DGV_Resultat
        '
        Me.DGV_Resultat.AllowUserToAddRows = False
        Me.DGV_Resultat.AllowUserToDeleteRows = False
        Me.DGV_Resultat.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Resultat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Resultat.ContextMenuStrip = Me.OPT_DGV
        Me.DGV_Resultat.Location = New System.Drawing.Point(16, 161)
        Me.DGV_Resultat.Margin = New System.Windows.Forms.Padding(4)
        Me.DGV_Resultat.MultiSelect = False
        Me.DGV_Resultat.Name = "DGV_Resultat"
        Me.DGV_Resultat.ReadOnly = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Resultat.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGV_Resultat.Size = New System.Drawing.Size(752, 359)
        Me.DGV_Resultat.TabIndex = 0
        '
        'OPT_DGV
        '
        Me.OPT_DGV.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OPT_ExportToXLS})
        Me.OPT_DGV.Name = "OPT_DGV"
        Me.OPT_DGV.Size = New System.Drawing.Size(144, 26)
        '
        'OPT_ExportToXLS
        '
        Me.OPT_ExportToXLS.Name = "OPT_ExportToXLS"
        Me.OPT_ExportToXLS.Size = New System.Drawing.Size(143, 22)
        Me.OPT_ExportToXLS.Text = "&Export to XLS"
        '
        'BTN_Executer
        '
        Me.BTN_Executer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Executer.Location = New System.Drawing.Point(667, 12)
        Me.BTN_Executer.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_Executer.Name = "BTN_Executer"
        Me.BTN_Executer.Size = New System.Drawing.Size(100, 28)
        Me.BTN_Executer.TabIndex = 1
        Me.BTN_Executer.Text = "Execute"
        Me.BTN_Executer.UseVisualStyleBackColor = True
        '
        'SAI_Query
        '
        Me.SAI_Query.AcceptsReturn = True
        Me.SAI_Query.AcceptsTab = True
        Me.SAI_Query.AllowDrop = True
        Me.SAI_Query.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SAI_Query.AutoCompleteCustomSource.AddRange(New String() {"AND", "DISTINCT", "FROM", "IN", "LIKE", "LTRIM", "MAX", "NOT", "OR", "RTRIM", "SELECT", "SUM", "WHERE"})
        Me.SAI_Query.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SAI_Query.Location = New System.Drawing.Point(16, 47)
        Me.SAI_Query.Margin = New System.Windows.Forms.Padding(4)
        Me.SAI_Query.Multiline = True
        Me.SAI_Query.Name = "SAI_Query"
        Me.SAI_Query.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SAI_Query.Size = New System.Drawing.Size(751, 106)
        Me.SAI_Query.TabIndex = 2
        '
        'PG_Query_Advancement
        '
        Me.PG_Query_Advancement.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PG_Query_Advancement.Location = New System.Drawing.Point(16, 527)
        Me.PG_Query_Advancement.Name = "PG_Query_Advancement"
        Me.PG_Query_Advancement.Size = New System.Drawing.Size(751, 23)
        Me.PG_Query_Advancement.TabIndex = 3
        '
        'BTN_XLS
        '
        Me.BTN_XLS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_XLS.Location = New System.Drawing.Point(560, 12)
        Me.BTN_XLS.Name = "BTN_XLS"
        Me.BTN_XLS.Size = New System.Drawing.Size(100, 28)
        Me.BTN_XLS.TabIndex = 4
        Me.BTN_XLS.Text = "Xls"
        Me.BTN_XLS.UseVisualStyleBackColor = True
        '
        'SAI_FileName
        '
        Me.SAI_FileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SAI_FileName.Location = New System.Drawing.Point(128, 15)
        Me.SAI_FileName.Name = "SAI_FileName"
        Me.SAI_FileName.Size = New System.Drawing.Size(426, 23)
        Me.SAI_FileName.TabIndex = 6
        '
        'BTN_FIle
        '
        Me.BTN_FIle.Location = New System.Drawing.Point(16, 12)
        Me.BTN_FIle.Name = "BTN_FIle"
        Me.BTN_FIle.Size = New System.Drawing.Size(100, 28)
        Me.BTN_FIle.TabIndex = 7
        Me.BTN_FIle.Text = "File"
        Me.BTN_FIle.UseVisualStyleBackColor = True
        '
        'WIN_QUATEVIK_DTB_Query
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.BTN_FIle)
        Me.Controls.Add(Me.SAI_FileName)
        Me.Controls.Add(Me.BTN_XLS)
        Me.Controls.Add(Me.PG_Query_Advancement)
        Me.Controls.Add(Me.SAI_Query)
        Me.Controls.Add(Me.BTN_Executer)
        Me.Controls.Add(Me.DGV_Resultat)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "WIN_QUATEVIK_DTB_Query"
        Me.Text = "Query"
        CType(Me.DGV_Resultat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OPT_DGV.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DGV_Resultat As System.Windows.Forms.DataGridView
    Friend WithEvents BTN_Executer As System.Windows.Forms.Button
    Friend WithEvents SAI_Query As System.Windows.Forms.TextBox
    Friend WithEvents PG_Query_Advancement As System.Windows.Forms.ProgressBar
    Friend WithEvents BTN_XLS As System.Windows.Forms.Button
    Friend WithEvents SAI_FileName As System.Windows.Forms.TextBox
    Friend WithEvents BTN_FIle As System.Windows.Forms.Button
    Friend WithEvents OPT_DGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OPT_ExportToXLS As System.Windows.Forms.ToolStripMenuItem
End Class
