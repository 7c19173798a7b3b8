<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WIN_QUATEVIK_DTB_CreateCompactDTB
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
        Me.LAB_File = New System.Windows.Forms.Label()
        Me.LAB_Password = New System.Windows.Forms.Label()
        Me.SAI_File = New System.Windows.Forms.TextBox()
        Me.SAI_Password = New System.Windows.Forms.TextBox()
        Me.BTN_Create = New System.Windows.Forms.Button()
        Me.BTN_File = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LAB_File
        '
        Me.LAB_File.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LAB_File.Location = New System.Drawing.Point(13, 13)
        Me.LAB_File.Name = "LAB_File"
        Me.LAB_File.Size = New System.Drawing.Size(77, 25)
        Me.LAB_File.TabIndex = 0
        Me.LAB_File.Text = "File"
        Me.LAB_File.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LAB_Password
        '
        Me.LAB_Password.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LAB_Password.Location = New System.Drawing.Point(13, 40)
        Me.LAB_Password.Name = "LAB_Password"
        Me.LAB_Password.Size = New System.Drawing.Size(77, 25)
        Me.LAB_Password.TabIndex = 3
        Me.LAB_Password.Text = "Password"
        Me.LAB_Password.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SAI_File
        '
        Me.SAI_File.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SAI_File.Location = New System.Drawing.Point(96, 14)
        Me.SAI_File.Name = "SAI_File"
        Me.SAI_File.Size = New System.Drawing.Size(234, 23)
        Me.SAI_File.TabIndex = 1
        '
        'SAI_Password
        '
        Me.SAI_Password.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SAI_Password.Location = New System.Drawing.Point(96, 41)
        Me.SAI_Password.Name = "SAI_Password"
        Me.SAI_Password.Size = New System.Drawing.Size(234, 23)
        Me.SAI_Password.TabIndex = 4
        '
        'BTN_Create
        '
        Me.BTN_Create.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Create.Location = New System.Drawing.Point(16, 69)
        Me.BTN_Create.Name = "BTN_Create"
        Me.BTN_Create.Size = New System.Drawing.Size(356, 25)
        Me.BTN_Create.TabIndex = 5
        Me.BTN_Create.Text = "Create"
        Me.BTN_Create.UseVisualStyleBackColor = True
        '
        'BTN_File
        '
        Me.BTN_File.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BTN_File.Location = New System.Drawing.Point(337, 13)
        Me.BTN_File.Name = "BTN_File"
        Me.BTN_File.Size = New System.Drawing.Size(35, 23)
        Me.BTN_File.TabIndex = 2
        Me.BTN_File.Text = "..."
        Me.BTN_File.UseVisualStyleBackColor = True
        '
        'WIN_QUATEVIK_DTB_CreateCompactDTB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 111)
        Me.Controls.Add(Me.BTN_File)
        Me.Controls.Add(Me.BTN_Create)
        Me.Controls.Add(Me.SAI_Password)
        Me.Controls.Add(Me.SAI_File)
        Me.Controls.Add(Me.LAB_Password)
        Me.Controls.Add(Me.LAB_File)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "WIN_QUATEVIK_DTB_CreateCompactDTB"
        Me.Text = "Create Sql CE Database"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LAB_File As System.Windows.Forms.Label
    Friend WithEvents LAB_Password As System.Windows.Forms.Label
    Friend WithEvents SAI_File As System.Windows.Forms.TextBox
    Friend WithEvents SAI_Password As System.Windows.Forms.TextBox
    Friend WithEvents BTN_Create As System.Windows.Forms.Button
    Friend WithEvents BTN_File As System.Windows.Forms.Button
End Class
