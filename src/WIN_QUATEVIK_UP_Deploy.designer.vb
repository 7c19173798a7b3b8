<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WIN_QUATEVIK_UP_Deploy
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
        Me.IMG_Install = New System.Windows.Forms.PictureBox()
        Me.LAB_Title = New System.Windows.Forms.Label()
        Me.LAB_Text = New System.Windows.Forms.Label()
        Me.BTN_Path = New System.Windows.Forms.Button()
        Me.SAI_Path = New System.Windows.Forms.TextBox()
        Me.BTN_Previous = New System.Windows.Forms.Button()
        Me.BTN_Next = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        CType(Me.IMG_Install, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IMG_Install
        '
        Me.IMG_Install.Location = New System.Drawing.Point(13, 13)
        Me.IMG_Install.Name = "IMG_Install"
        Me.IMG_Install.Size = New System.Drawing.Size(250, 250)
        Me.IMG_Install.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.IMG_Install.TabIndex = 0
        Me.IMG_Install.TabStop = False
        '
        'LAB_Title
        '
        Me.LAB_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LAB_Title.Location = New System.Drawing.Point(269, 13)
        Me.LAB_Title.Name = "LAB_Title"
        Me.LAB_Title.Size = New System.Drawing.Size(343, 25)
        Me.LAB_Title.TabIndex = 1
        Me.LAB_Title.Text = "Installation"
        '
        'LAB_Text
        '
        Me.LAB_Text.Location = New System.Drawing.Point(272, 38)
        Me.LAB_Text.Name = "LAB_Text"
        Me.LAB_Text.Size = New System.Drawing.Size(340, 144)
        Me.LAB_Text.TabIndex = 2
        Me.LAB_Text.Text = "..."
        '
        'BTN_Path
        '
        Me.BTN_Path.Location = New System.Drawing.Point(272, 185)
        Me.BTN_Path.Name = "BTN_Path"
        Me.BTN_Path.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Path.TabIndex = 3
        Me.BTN_Path.Text = "Path"
        Me.BTN_Path.UseVisualStyleBackColor = True
        '
        'SAI_Path
        '
        Me.SAI_Path.Location = New System.Drawing.Point(354, 186)
        Me.SAI_Path.Name = "SAI_Path"
        Me.SAI_Path.Size = New System.Drawing.Size(258, 23)
        Me.SAI_Path.TabIndex = 4
        '
        'BTN_Previous
        '
        Me.BTN_Previous.Location = New System.Drawing.Point(272, 238)
        Me.BTN_Previous.Name = "BTN_Previous"
        Me.BTN_Previous.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Previous.TabIndex = 5
        Me.BTN_Previous.Text = "Previous"
        Me.BTN_Previous.UseVisualStyleBackColor = True
        '
        'BTN_Next
        '
        Me.BTN_Next.Location = New System.Drawing.Point(354, 238)
        Me.BTN_Next.Name = "BTN_Next"
        Me.BTN_Next.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Next.TabIndex = 6
        Me.BTN_Next.Text = "Next"
        Me.BTN_Next.UseVisualStyleBackColor = True
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Location = New System.Drawing.Point(537, 238)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Cancel.TabIndex = 7
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = True
        '
        'WIN_QUATEVIK_UP_Deploy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 278)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Next)
        Me.Controls.Add(Me.BTN_Previous)
        Me.Controls.Add(Me.SAI_Path)
        Me.Controls.Add(Me.BTN_Path)
        Me.Controls.Add(Me.LAB_Text)
        Me.Controls.Add(Me.LAB_Title)
        Me.Controls.Add(Me.IMG_Install)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximumSize = New System.Drawing.Size(640, 316)
        Me.MinimumSize = New System.Drawing.Size(640, 316)
        Me.Name = "WIN_QUATEVIK_UP_Deploy"
        Me.Text = "Package installation"
        CType(Me.IMG_Install, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IMG_Install As System.Windows.Forms.PictureBox
    Friend WithEvents LAB_Title As System.Windows.Forms.Label
    Friend WithEvents LAB_Text As System.Windows.Forms.Label
    Friend WithEvents BTN_Path As System.Windows.Forms.Button
    Friend WithEvents SAI_Path As System.Windows.Forms.TextBox
    Friend WithEvents BTN_Previous As System.Windows.Forms.Button
    Friend WithEvents BTN_Next As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button
End Class
