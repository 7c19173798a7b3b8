<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LAY_XML_Analyzer_Attribut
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

    'Requise par le Concepteur Windows Forms
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Forms
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.LAB_Name = New System.Windows.Forms.Label()
        Me.BTN_Del = New System.Windows.Forms.Button()
        Me.SAI_Value = New System.Windows.Forms.TextBox()
        Me.OPT_Menu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OPT_Reset = New System.Windows.Forms.ToolStripMenuItem()
        Me.OPT_Menu.SuspendLayout()
        Me.SuspendLayout()
        '
        'LAB_Name
        '
        Me.LAB_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LAB_Name.Location = New System.Drawing.Point(4, 4)
        Me.LAB_Name.Name = "LAB_Name"
        Me.LAB_Name.Size = New System.Drawing.Size(162, 25)
        Me.LAB_Name.TabIndex = 0
        Me.LAB_Name.Text = "..."
        Me.LAB_Name.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BTN_Del
        '
        Me.BTN_Del.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Del.Location = New System.Drawing.Point(172, 4)
        Me.BTN_Del.Name = "BTN_Del"
        Me.BTN_Del.Size = New System.Drawing.Size(25, 25)
        Me.BTN_Del.TabIndex = 1
        Me.BTN_Del.Text = "X"
        Me.BTN_Del.UseVisualStyleBackColor = True
        '
        'SAI_Value
        '
        Me.SAI_Value.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SAI_Value.Location = New System.Drawing.Point(3, 33)
        Me.SAI_Value.Name = "SAI_Value"
        Me.SAI_Value.Size = New System.Drawing.Size(194, 23)
        Me.SAI_Value.TabIndex = 2
        '
        'OPT_Menu
        '
        Me.OPT_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OPT_Reset})
        Me.OPT_Menu.Name = "OPT_Menu"
        Me.OPT_Menu.Size = New System.Drawing.Size(153, 48)
        '
        'OPT_Reset
        '
        Me.OPT_Reset.Name = "OPT_Reset"
        Me.OPT_Reset.Size = New System.Drawing.Size(152, 22)
        Me.OPT_Reset.Text = "Reset"
        '
        'LAY_XML_Analyzer_Attribut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SAI_Value)
        Me.Controls.Add(Me.BTN_Del)
        Me.Controls.Add(Me.LAB_Name)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "LAY_XML_Analyzer_Attribut"
        Me.Size = New System.Drawing.Size(200, 60)
        Me.OPT_Menu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LAB_Name As System.Windows.Forms.Label
    Friend WithEvents BTN_Del As System.Windows.Forms.Button
    Friend WithEvents SAI_Value As System.Windows.Forms.TextBox
    Friend WithEvents OPT_Menu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OPT_Reset As System.Windows.Forms.ToolStripMenuItem

End Class
