<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WIN_QUATEVIK_DTB_Connexion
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
        Me.IMG_Logo = New System.Windows.Forms.PictureBox()
        Me.COMBO_DTB = New System.Windows.Forms.ComboBox()
        Me.LAB_Connection = New System.Windows.Forms.Label()
        Me.BTN_Connection = New System.Windows.Forms.Button()
        Me.BTN_Quit = New System.Windows.Forms.Button()
        Me.TXT_Desc_DTB = New System.Windows.Forms.TextBox()
        Me.CHK_Mark_As_Default = New System.Windows.Forms.CheckBox()
        CType(Me.IMG_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IMG_Logo
        '
        Me.IMG_Logo.Location = New System.Drawing.Point(12, 12)
        Me.IMG_Logo.Name = "IMG_Logo"
        Me.IMG_Logo.Size = New System.Drawing.Size(188, 188)
        Me.IMG_Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.IMG_Logo.TabIndex = 0
        Me.IMG_Logo.TabStop = False
        '
        'COMBO_DTB
        '
        Me.COMBO_DTB.FormattingEnabled = True
        Me.COMBO_DTB.Location = New System.Drawing.Point(215, 52)
        Me.COMBO_DTB.Name = "COMBO_DTB"
        Me.COMBO_DTB.Size = New System.Drawing.Size(257, 24)
        Me.COMBO_DTB.TabIndex = 1
        '
        'LAB_Connection
        '
        Me.LAB_Connection.AutoSize = True
        Me.LAB_Connection.Location = New System.Drawing.Point(212, 15)
        Me.LAB_Connection.Name = "LAB_Connection"
        Me.LAB_Connection.Size = New System.Drawing.Size(208, 17)
        Me.LAB_Connection.TabIndex = 2
        Me.LAB_Connection.Text = "Connexion à la base de donnée"
        '
        'BTN_Connection
        '
        Me.BTN_Connection.Location = New System.Drawing.Point(215, 175)
        Me.BTN_Connection.Name = "BTN_Connection"
        Me.BTN_Connection.Size = New System.Drawing.Size(100, 25)
        Me.BTN_Connection.TabIndex = 3
        Me.BTN_Connection.Text = "Connection"
        Me.BTN_Connection.UseVisualStyleBackColor = True
        '
        'BTN_Quit
        '
        Me.BTN_Quit.Location = New System.Drawing.Point(372, 175)
        Me.BTN_Quit.Name = "BTN_Quit"
        Me.BTN_Quit.Size = New System.Drawing.Size(100, 25)
        Me.BTN_Quit.TabIndex = 4
        Me.BTN_Quit.Text = "Quitter"
        Me.BTN_Quit.UseVisualStyleBackColor = True
        '
        'TXT_Desc_DTB
        '
        Me.TXT_Desc_DTB.AcceptsReturn = True
        Me.TXT_Desc_DTB.AcceptsTab = True
        Me.TXT_Desc_DTB.Location = New System.Drawing.Point(215, 83)
        Me.TXT_Desc_DTB.Multiline = True
        Me.TXT_Desc_DTB.Name = "TXT_Desc_DTB"
        Me.TXT_Desc_DTB.ReadOnly = True
        Me.TXT_Desc_DTB.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TXT_Desc_DTB.Size = New System.Drawing.Size(257, 66)
        Me.TXT_Desc_DTB.TabIndex = 5
        '
        'CHK_Mark_As_Default
        '
        Me.CHK_Mark_As_Default.AutoSize = True
        Me.CHK_Mark_As_Default.Location = New System.Drawing.Point(218, 155)
        Me.CHK_Mark_As_Default.Name = "CHK_Mark_As_Default"
        Me.CHK_Mark_As_Default.Size = New System.Drawing.Size(199, 21)
        Me.CHK_Mark_As_Default.TabIndex = 6
        Me.CHK_Mark_As_Default.Text = "En Faire la base par défaut"
        Me.CHK_Mark_As_Default.UseVisualStyleBackColor = True
        '
        'WIN_QUATEVIK_DTB_Connexion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 212)
        Me.Controls.Add(Me.CHK_Mark_As_Default)
        Me.Controls.Add(Me.TXT_Desc_DTB)
        Me.Controls.Add(Me.BTN_Quit)
        Me.Controls.Add(Me.BTN_Connection)
        Me.Controls.Add(Me.LAB_Connection)
        Me.Controls.Add(Me.COMBO_DTB)
        Me.Controls.Add(Me.IMG_Logo)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximumSize = New System.Drawing.Size(500, 250)
        Me.MinimumSize = New System.Drawing.Size(500, 250)
        Me.Name = "WIN_QUATEVIK_DTB_Connexion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Connexion"
        CType(Me.IMG_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IMG_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents COMBO_DTB As System.Windows.Forms.ComboBox
    Friend WithEvents LAB_Connection As System.Windows.Forms.Label
    Friend WithEvents BTN_Connection As System.Windows.Forms.Button
    Friend WithEvents BTN_Quit As System.Windows.Forms.Button
    Friend WithEvents TXT_Desc_DTB As System.Windows.Forms.TextBox
    Friend WithEvents CHK_Mark_As_Default As System.Windows.Forms.CheckBox
End Class
