<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LAY_QUATEVIK_DTB_Query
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
        Me.LAB_DTB = New System.Windows.Forms.Label()
        Me.LAB_Name = New System.Windows.Forms.Label()
        Me.COMBO_DTB = New System.Windows.Forms.ComboBox()
        Me.BTN_Execute = New System.Windows.Forms.Button()
        Me.BTN_Quit = New System.Windows.Forms.Button()
        Me.BTN_Save = New System.Windows.Forms.Button()
        Me.TXT_Query = New System.Windows.Forms.TextBox()
        Me.DGV_Results = New System.Windows.Forms.DataGridView()
        Me.LAB_Info = New System.Windows.Forms.Label()
        Me.PG_Progression = New System.Windows.Forms.ProgressBar()
        CType(Me.DGV_Results, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LAB_DTB
        '
        Me.LAB_DTB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LAB_DTB.Location = New System.Drawing.Point(61, 0)
        Me.LAB_DTB.Name = "LAB_DTB"
        Me.LAB_DTB.Size = New System.Drawing.Size(39, 25)
        Me.LAB_DTB.TabIndex = 0
        Me.LAB_DTB.Text = "DTB"
        Me.LAB_DTB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LAB_Name
        '
        Me.LAB_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LAB_Name.Location = New System.Drawing.Point(3, 0)
        Me.LAB_Name.Name = "LAB_Name"
        Me.LAB_Name.Size = New System.Drawing.Size(50, 25)
        Me.LAB_Name.TabIndex = 1
        Me.LAB_Name.Text = "..."
        Me.LAB_Name.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'COMBO_DTB
        '
        Me.COMBO_DTB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.COMBO_DTB.FormattingEnabled = True
        Me.COMBO_DTB.Location = New System.Drawing.Point(107, 0)
        Me.COMBO_DTB.Name = "COMBO_DTB"
        Me.COMBO_DTB.Size = New System.Drawing.Size(150, 24)
        Me.COMBO_DTB.TabIndex = 2
        '
        'BTN_Execute
        '
        Me.BTN_Execute.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BTN_Execute.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.BTN_Execute.Location = New System.Drawing.Point(264, 0)
        Me.BTN_Execute.Name = "BTN_Execute"
        Me.BTN_Execute.Size = New System.Drawing.Size(96, 25)
        Me.BTN_Execute.TabIndex = 3
        Me.BTN_Execute.Text = "Execute (F5)"
        Me.BTN_Execute.UseVisualStyleBackColor = False
        '
        'BTN_Quit
        '
        Me.BTN_Quit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Quit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.BTN_Quit.Location = New System.Drawing.Point(422, 0)
        Me.BTN_Quit.Name = "BTN_Quit"
        Me.BTN_Quit.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Quit.TabIndex = 4
        Me.BTN_Quit.Text = "Close"
        Me.BTN_Quit.UseVisualStyleBackColor = False
        '
        'BTN_Save
        '
        Me.BTN_Save.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BTN_Save.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.BTN_Save.Location = New System.Drawing.Point(366, 0)
        Me.BTN_Save.Name = "BTN_Save"
        Me.BTN_Save.Size = New System.Drawing.Size(50, 25)
        Me.BTN_Save.TabIndex = 5
        Me.BTN_Save.Text = "save"
        Me.BTN_Save.UseVisualStyleBackColor = False
        '
        'TXT_Query
        '
        Me.TXT_Query.AllowDrop = True
        Me.TXT_Query.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TXT_Query.Location = New System.Drawing.Point(0, 29)
        Me.TXT_Query.MaxLength = 100000
        Me.TXT_Query.Multiline = True
        Me.TXT_Query.Name = "TXT_Query"
        Me.TXT_Query.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TXT_Query.Size = New System.Drawing.Size(500, 100)
        Me.TXT_Query.TabIndex = 6
        '
        'DGV_Results
        '
        Me.DGV_Results.AllowUserToAddRows = False
        Me.DGV_Results.AllowUserToDeleteRows = False
        Me.DGV_Results.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Results.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Results.Location = New System.Drawing.Point(0, 136)
        Me.DGV_Results.Name = "DGV_Results"
        Me.DGV_Results.ReadOnly = True
        Me.DGV_Results.Size = New System.Drawing.Size(500, 203)
        Me.DGV_Results.TabIndex = 7
        '
        'LAB_Info
        '
        Me.LAB_Info.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LAB_Info.Location = New System.Drawing.Point(6, 342)
        Me.LAB_Info.Name = "LAB_Info"
        Me.LAB_Info.Size = New System.Drawing.Size(491, 25)
        Me.LAB_Info.TabIndex = 8
        Me.LAB_Info.Text = "..."
        Me.LAB_Info.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PG_Progression
        '
        Me.PG_Progression.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PG_Progression.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.PG_Progression.Location = New System.Drawing.Point(6, 370)
        Me.PG_Progression.Name = "PG_Progression"
        Me.PG_Progression.Size = New System.Drawing.Size(491, 23)
        Me.PG_Progression.TabIndex = 9
        '
        'LAY_QUATEVIK_DTB_Query
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Controls.Add(Me.PG_Progression)
        Me.Controls.Add(Me.LAB_Info)
        Me.Controls.Add(Me.DGV_Results)
        Me.Controls.Add(Me.TXT_Query)
        Me.Controls.Add(Me.BTN_Save)
        Me.Controls.Add(Me.BTN_Quit)
        Me.Controls.Add(Me.BTN_Execute)
        Me.Controls.Add(Me.COMBO_DTB)
        Me.Controls.Add(Me.LAB_Name)
        Me.Controls.Add(Me.LAB_DTB)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(500, 400)
        Me.Name = "LAY_QUATEVIK_DTB_Query"
        Me.Size = New System.Drawing.Size(500, 400)
        CType(Me.DGV_Results, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LAB_DTB As System.Windows.Forms.Label
    Friend WithEvents LAB_Name As System.Windows.Forms.Label
    Friend WithEvents COMBO_DTB As System.Windows.Forms.ComboBox
    Friend WithEvents BTN_Execute As System.Windows.Forms.Button
    Friend WithEvents BTN_Quit As System.Windows.Forms.Button
    Friend WithEvents BTN_Save As System.Windows.Forms.Button
    Friend WithEvents TXT_Query As System.Windows.Forms.TextBox
    Friend WithEvents DGV_Results As System.Windows.Forms.DataGridView
    Friend WithEvents LAB_Info As System.Windows.Forms.Label
    Friend WithEvents PG_Progression As System.Windows.Forms.ProgressBar

End Class
