<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LAY_QUATEVIK_DTB_Table_editor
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
        Me.LAB_Truename = New System.Windows.Forms.Label()
        Me.SAI_sTN = New System.Windows.Forms.TextBox()
        Me.LAB_Name = New System.Windows.Forms.Label()
        Me.SAI_Name = New System.Windows.Forms.TextBox()
        Me.LAB_Foreign = New System.Windows.Forms.Label()
        Me.SAI_Foreign = New System.Windows.Forms.TextBox()
        Me.CHK_View = New System.Windows.Forms.CheckBox()
        Me.LAB_Comment = New System.Windows.Forms.Label()
        Me.SAI_Comment = New System.Windows.Forms.TextBox()
        Me.PNL_Columns = New System.Windows.Forms.FlowLayoutPanel()
        Me.SuspendLayout()
        '
        'LAB_Truename
        '
        Me.LAB_Truename.Location = New System.Drawing.Point(4, 4)
        Me.LAB_Truename.Name = "LAB_Truename"
        Me.LAB_Truename.Size = New System.Drawing.Size(91, 23)
        Me.LAB_Truename.Text = "True Name"
        '
        'SAI_sTN
        '
        Me.SAI_sTN.Location = New System.Drawing.Point(101, 4)
        Me.SAI_sTN.Name = "SAI_sTN"
        Me.SAI_sTN.Size = New System.Drawing.Size(140, 23)
        '
        'LAB_Name
        '
        Me.LAB_Name.Location = New System.Drawing.Point(247, 4)
        Me.LAB_Name.Name = "LAB_Name"
        Me.LAB_Name.Size = New System.Drawing.Size(50, 23)
        Me.LAB_Name.Text = "Name"
        '
        'SAI_Name
        '
        Me.SAI_Name.Location = New System.Drawing.Point(303, 4)
        Me.SAI_Name.Name = "SAI_Name"
        Me.SAI_Name.Size = New System.Drawing.Size(140, 23)
        '
        'LAB_Foreign
        '
        Me.LAB_Foreign.Location = New System.Drawing.Point(4, 33)
        Me.LAB_Foreign.Name = "LAB_Foreign"
        Me.LAB_Foreign.Size = New System.Drawing.Size(91, 23)
        Me.LAB_Foreign.Text = "Inherits"
        '
        'SAI_Foreign
        '
        Me.SAI_Foreign.Location = New System.Drawing.Point(101, 33)
        Me.SAI_Foreign.Name = "SAI_Foreign"
        Me.SAI_Foreign.Size = New System.Drawing.Size(240, 23)
        '
        'CHK_View
        '
        Me.CHK_View.Location = New System.Drawing.Point(347, 33)
        Me.CHK_View.Name = "CHK_View"
        Me.CHK_View.Size = New System.Drawing.Size(96, 23)
        Me.CHK_View.Text = "View"
        '
        'LAB_Comment
        '
        Me.LAB_Comment.Location = New System.Drawing.Point(4, 62)
        Me.LAB_Comment.Name = "LAB_Comment"
        Me.LAB_Comment.Size = New System.Drawing.Size(91, 23)
        Me.LAB_Comment.Text = "Comment"
        '
        'SAI_Comment
        '
        Me.SAI_Comment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SAI_Comment.Location = New System.Drawing.Point(101, 62)
        Me.SAI_Comment.Name = "SAI_Comment"
        Me.SAI_Comment.Size = New System.Drawing.Size(342, 23)
        '
        'PNL_Columns
        '
        Me.PNL_Columns.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PNL_Columns.AutoScroll = True
        Me.PNL_Columns.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.PNL_Columns.Location = New System.Drawing.Point(4, 91)
        Me.PNL_Columns.Name = "PNL_Columns"
        Me.PNL_Columns.Size = New System.Drawing.Size(470, 300)
        Me.PNL_Columns.WrapContents = False
        '
        'LAY_QUATEVIK_DTB_Table_editor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PNL_Columns)
        Me.Controls.Add(Me.SAI_Comment)
        Me.Controls.Add(Me.LAB_Comment)
        Me.Controls.Add(Me.CHK_View)
        Me.Controls.Add(Me.SAI_Foreign)
        Me.Controls.Add(Me.LAB_Foreign)
        Me.Controls.Add(Me.SAI_Name)
        Me.Controls.Add(Me.LAB_Name)
        Me.Controls.Add(Me.SAI_sTN)
        Me.Controls.Add(Me.LAB_Truename)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "LAY_QUATEVIK_DTB_Table_editor"
        Me.Size = New System.Drawing.Size(480, 395)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LAB_Truename As System.Windows.Forms.Label
    Friend WithEvents SAI_sTN As System.Windows.Forms.TextBox
    Friend WithEvents LAB_Name As System.Windows.Forms.Label
    Friend WithEvents SAI_Name As System.Windows.Forms.TextBox
    Friend WithEvents LAB_Foreign As System.Windows.Forms.Label
    Friend WithEvents SAI_Foreign As System.Windows.Forms.TextBox
    Friend WithEvents CHK_View As System.Windows.Forms.CheckBox
    Friend WithEvents LAB_Comment As System.Windows.Forms.Label
    Friend WithEvents SAI_Comment As System.Windows.Forms.TextBox
    Friend WithEvents PNL_Columns As System.Windows.Forms.FlowLayoutPanel
End Class
