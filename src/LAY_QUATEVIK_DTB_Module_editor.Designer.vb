<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LAY_QUATEVIK_DTB_Module_editor
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LAB_Id = New System.Windows.Forms.Label()
        Me.SAI_Id = New System.Windows.Forms.TextBox()
        Me.LAB_Name = New System.Windows.Forms.Label()
        Me.SAI_Name = New System.Windows.Forms.TextBox()
        Me.LAB_Author = New System.Windows.Forms.Label()
        Me.SAI_Author = New System.Windows.Forms.TextBox()
        Me.LAB_DT = New System.Windows.Forms.Label()
        Me.SAI_DT = New System.Windows.Forms.TextBox()
        Me.LAB_Comment = New System.Windows.Forms.Label()
        Me.SAI_Comment = New System.Windows.Forms.TextBox()
        Me.LAB_Imports = New System.Windows.Forms.Label()
        Me.SAI_Imports = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'LAB_Id
        '
        Me.LAB_Id.Location = New System.Drawing.Point(4, 4)
        Me.LAB_Id.Name = "LAB_Id"
        Me.LAB_Id.Size = New System.Drawing.Size(91, 23)
        Me.LAB_Id.Text = "Id"
        '
        'SAI_Id
        '
        Me.SAI_Id.Location = New System.Drawing.Point(101, 4)
        Me.SAI_Id.Name = "SAI_Id"
        Me.SAI_Id.Size = New System.Drawing.Size(200, 23)
        '
        'LAB_Name
        '
        Me.LAB_Name.Location = New System.Drawing.Point(4, 33)
        Me.LAB_Name.Name = "LAB_Name"
        Me.LAB_Name.Size = New System.Drawing.Size(91, 23)
        Me.LAB_Name.Text = "Name"
        '
        'SAI_Name
        '
        Me.SAI_Name.Location = New System.Drawing.Point(101, 33)
        Me.SAI_Name.Name = "SAI_Name"
        Me.SAI_Name.Size = New System.Drawing.Size(200, 23)
        '
        'LAB_Author
        '
        Me.LAB_Author.Location = New System.Drawing.Point(4, 62)
        Me.LAB_Author.Name = "LAB_Author"
        Me.LAB_Author.Size = New System.Drawing.Size(91, 23)
        Me.LAB_Author.Text = "Author"
        '
        'SAI_Author
        '
        Me.SAI_Author.Location = New System.Drawing.Point(101, 62)
        Me.SAI_Author.Name = "SAI_Author"
        Me.SAI_Author.Size = New System.Drawing.Size(200, 23)
        '
        'LAB_DT
        '
        Me.LAB_DT.Location = New System.Drawing.Point(4, 91)
        Me.LAB_DT.Name = "LAB_DT"
        Me.LAB_DT.Size = New System.Drawing.Size(91, 23)
        Me.LAB_DT.Text = "Date"
        '
        'SAI_DT
        '
        Me.SAI_DT.Location = New System.Drawing.Point(101, 91)
        Me.SAI_DT.Name = "SAI_DT"
        Me.SAI_DT.Size = New System.Drawing.Size(200, 23)
        '
        'LAB_Comment
        '
        Me.LAB_Comment.Location = New System.Drawing.Point(4, 120)
        Me.LAB_Comment.Name = "LAB_Comment"
        Me.LAB_Comment.Size = New System.Drawing.Size(91, 23)
        Me.LAB_Comment.Text = "Comment"
        '
        'SAI_Comment
        '
        Me.SAI_Comment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SAI_Comment.Location = New System.Drawing.Point(101, 120)
        Me.SAI_Comment.Name = "SAI_Comment"
        Me.SAI_Comment.Size = New System.Drawing.Size(342, 23)
        '
        'LAB_Imports
        '
        Me.LAB_Imports.Location = New System.Drawing.Point(4, 149)
        Me.LAB_Imports.Name = "LAB_Imports"
        Me.LAB_Imports.Size = New System.Drawing.Size(91, 23)
        Me.LAB_Imports.Text = "Imports"
        '
        'SAI_Imports
        '
        Me.SAI_Imports.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SAI_Imports.Location = New System.Drawing.Point(101, 149)
        Me.SAI_Imports.Multiline = True
        Me.SAI_Imports.Name = "SAI_Imports"
        Me.SAI_Imports.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SAI_Imports.Size = New System.Drawing.Size(342, 90)
        '
        'LAY_QUATEVIK_DTB_Module_editor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SAI_Imports)
        Me.Controls.Add(Me.LAB_Imports)
        Me.Controls.Add(Me.SAI_Comment)
        Me.Controls.Add(Me.LAB_Comment)
        Me.Controls.Add(Me.SAI_DT)
        Me.Controls.Add(Me.LAB_DT)
        Me.Controls.Add(Me.SAI_Author)
        Me.Controls.Add(Me.LAB_Author)
        Me.Controls.Add(Me.SAI_Name)
        Me.Controls.Add(Me.LAB_Name)
        Me.Controls.Add(Me.SAI_Id)
        Me.Controls.Add(Me.LAB_Id)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "LAY_QUATEVIK_DTB_Module_editor"
        Me.Size = New System.Drawing.Size(450, 245)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LAB_Id As System.Windows.Forms.Label
    Friend WithEvents SAI_Id As System.Windows.Forms.TextBox
    Friend WithEvents LAB_Name As System.Windows.Forms.Label
    Friend WithEvents SAI_Name As System.Windows.Forms.TextBox
    Friend WithEvents LAB_Author As System.Windows.Forms.Label
    Friend WithEvents SAI_Author As System.Windows.Forms.TextBox
    Friend WithEvents LAB_DT As System.Windows.Forms.Label
    Friend WithEvents SAI_DT As System.Windows.Forms.TextBox
    Friend WithEvents LAB_Comment As System.Windows.Forms.Label
    Friend WithEvents SAI_Comment As System.Windows.Forms.TextBox
    Friend WithEvents LAB_Imports As System.Windows.Forms.Label
    Friend WithEvents SAI_Imports As System.Windows.Forms.TextBox
End Class
