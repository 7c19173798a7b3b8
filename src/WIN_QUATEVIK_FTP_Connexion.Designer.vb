<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WIN_QUATEVIK_FTP_Connexion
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
        Me.CHK_Mark_As_Default = New System.Windows.Forms.CheckBox()
        Me.TXT_Desc_DTB = New System.Windows.Forms.TextBox()
        Me.BTN_Quit = New System.Windows.Forms.Button()
        Me.BTN_Connection = New System.Windows.Forms.Button()
        Me.LAB_Connection = New System.Windows.Forms.Label()
        Me.COMBO_FTP = New System.Windows.Forms.ComboBox()
        Me.IMG_Logo = New System.Windows.Forms.PictureBox()
        CType(Me.IMG_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CHK_Mark_As_Default
        '
        Me.CHK_Mark_As_Default.AutoSize = True
        Me.CHK_Mark_As_Default.Location = New System.Drawing.Point(218, 155)
        Me.CHK_Mark_As_Default.Name = "CHK_Mark_As_Default"
        Me.CHK_Mark_As_Default.Size = New System.Drawing.Size(246, 21)
        Me.CHK_Mark_As_Default.TabIndex = 13
        Me.CHK_Mark_As_Default.Text = "En Faire le serveur FTP par défaut"
        Me.CHK_Mark_As_Default.UseVisualStyleBackColor = True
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
        Me.TXT_Desc_DTB.TabIndex = 12
        '
        'BTN_Quit
        '
        Me.BTN_Quit.Location = New System.Drawing.Point(372, 175)
        Me.BTN_Quit.Name = "BTN_Quit"
        Me.BTN_Quit.Size = New System.Drawing.Size(100, 25)
        Me.BTN_Quit.TabIndex = 11
        Me.BTN_Quit.Text = "Quitter"
        Me.BTN_Quit.UseVisualStyleBackColor = True
        '
        'BTN_Connection
        '
        Me.BTN_Connection.Location = New System.Drawing.Point(215, 175)
        Me.BTN_Connection.Name = "BTN_Connection"
        Me.BTN_Connection.Size = New System.Drawing.Size(100, 25)
        Me.BTN_Connection.TabIndex = 10
        Me.BTN_Connection.Text = "Connection"
        Me.BTN_Connection.UseVisualStyleBackColor = True
        '
        'LAB_Connection
        '
        Me.LAB_Connection.AutoSize = True
        Me.LAB_Connection.Location = New System.Drawing.Point(212, 15)
        Me.LAB_Connection.Name = "LAB_Connection"
        Me.LAB_Connection.Size = New System.Drawing.Size(176, 17)
        Me.LAB_Connection.TabIndex = 9
        Me.LAB_Connection.Text = "Connexion au serveur FTP"
        '
        'COMBO_FTP
        '
        Me.COMBO_FTP.FormattingEnabled = True
        Me.COMBO_FTP.Location = New System.Drawing.Point(215, 52)
        Me.COMBO_FTP.Name = "COMBO_FTP"
        Me.COMBO_FTP.Size = New System.Drawing.Size(257, 24)
        Me.COMBO_FTP.TabIndex = 8
        '
        'IMG_Logo
        '
        Me.IMG_Logo.Location = New System.Drawing.Point(12, 12)
        Me.IMG_Logo.Name = "IMG_Logo"
        Me.IMG_Logo.Size = New System.Drawing.Size(188, 188)
        Me.IMG_Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.IMG_Logo.TabIndex = 7
        Me.IMG_Logo.TabStop = False
        '
        'WIN_QUATEVIK_FTP_Connexion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 212)
        Me.Controls.Add(Me.CHK_Mark_As_Default)
        Me.Controls.Add(Me.TXT_Desc_DTB)
        Me.Controls.Add(Me.BTN_Quit)
        Me.Controls.Add(Me.BTN_Connection)
        Me.Controls.Add(Me.LAB_Connection)
        Me.Controls.Add(Me.COMBO_FTP)
        Me.Controls.Add(Me.IMG_Logo)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximumSize = New System.Drawing.Size(500, 250)
        Me.MinimumSize = New System.Drawing.Size(500, 250)
        Me.Name = "WIN_QUATEVIK_FTP_Connexion"
        Me.Text = "FTP"
        CType(Me.IMG_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CHK_Mark_As_Default As System.Windows.Forms.CheckBox
    Friend WithEvents TXT_Desc_DTB As System.Windows.Forms.TextBox
    Friend WithEvents BTN_Quit As System.Windows.Forms.Button
    Friend WithEvents BTN_Connection As System.Windows.Forms.Button
    Friend WithEvents LAB_Connection As System.Windows.Forms.Label
    Friend WithEvents COMBO_FTP As System.Windows.Forms.ComboBox
    Friend WithEvents IMG_Logo As System.Windows.Forms.PictureBox
End Class
