<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LAY_QUATEVIK_DTB_Column_editor
    Inherits System.Windows.Forms.UserControl

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LAB_Truename = New System.Windows.Forms.Label()
        Me.SAI_sTN = New System.Windows.Forms.TextBox()
        Me.LAB_Key = New System.Windows.Forms.Label()
        Me.COMBO_Key = New System.Windows.Forms.ComboBox()
        Me.COMBO_Type = New System.Windows.Forms.ComboBox()
        Me.LAB_Name = New System.Windows.Forms.Label()
        Me.SAI_Name = New System.Windows.Forms.TextBox()
        Me.LAB_Equals = New System.Windows.Forms.Label()
        Me.SAI_Default = New System.Windows.Forms.TextBox()
        Me.CHK_Nullable = New System.Windows.Forms.CheckBox()
        Me.LAB_Foreign = New System.Windows.Forms.Label()
        Me.SAI_Foreign = New System.Windows.Forms.TextBox()
        Me.LAB_Comment = New System.Windows.Forms.Label()
        Me.SAI_Comment = New System.Windows.Forms.TextBox()
        Me.BTN_Delete = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LAB_Truename
        '
        Me.LAB_Truename.Location = New System.Drawing.Point(4, -1)
        Me.LAB_Truename.Name = "LAB_Truename"
        Me.LAB_Truename.Size = New System.Drawing.Size(91, 25)
        Me.LAB_Truename.TabIndex = 0
        Me.LAB_Truename.Text = "True Name"
        Me.LAB_Truename.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SAI_sTN
        '
        Me.SAI_sTN.Location = New System.Drawing.Point(101, 1)
        Me.SAI_sTN.Name = "SAI_sTN"
        Me.SAI_sTN.Size = New System.Drawing.Size(100, 23)
        Me.SAI_sTN.TabIndex = 1
        '
        'LAB_Key
        '
        Me.LAB_Key.Location = New System.Drawing.Point(207, -1)
        Me.LAB_Key.Name = "LAB_Key"
        Me.LAB_Key.Size = New System.Drawing.Size(40, 25)
        Me.LAB_Key.TabIndex = 2
        Me.LAB_Key.Text = "Key"
        Me.LAB_Key.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'COMBO_Key
        '
        Me.COMBO_Key.FormattingEnabled = True
        Me.COMBO_Key.Location = New System.Drawing.Point(239, 1)
        Me.COMBO_Key.Name = "COMBO_Key"
        Me.COMBO_Key.Size = New System.Drawing.Size(80, 24)
        Me.COMBO_Key.TabIndex = 3
        '
        'COMBO_Type
        '
        Me.COMBO_Type.FormattingEnabled = True
        Me.COMBO_Type.Location = New System.Drawing.Point(325, 1)
        Me.COMBO_Type.Name = "COMBO_Type"
        Me.COMBO_Type.Size = New System.Drawing.Size(52, 24)
        Me.COMBO_Type.TabIndex = 4
        '
        'LAB_Name
        '
        Me.LAB_Name.Location = New System.Drawing.Point(3, 24)
        Me.LAB_Name.Name = "LAB_Name"
        Me.LAB_Name.Size = New System.Drawing.Size(48, 25)
        Me.LAB_Name.TabIndex = 5
        Me.LAB_Name.Text = "Name"
        Me.LAB_Name.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SAI_Name
        '
        Me.SAI_Name.Location = New System.Drawing.Point(101, 25)
        Me.SAI_Name.Name = "SAI_Name"
        Me.SAI_Name.Size = New System.Drawing.Size(100, 23)
        Me.SAI_Name.TabIndex = 6
        '
        'LAB_Equals
        '
        Me.LAB_Equals.Location = New System.Drawing.Point(207, 24)
        Me.LAB_Equals.Name = "LAB_Equals"
        Me.LAB_Equals.Size = New System.Drawing.Size(26, 25)
        Me.LAB_Equals.TabIndex = 7
        Me.LAB_Equals.Text = "="
        Me.LAB_Equals.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SAI_Default
        '
        Me.SAI_Default.Location = New System.Drawing.Point(239, 25)
        Me.SAI_Default.Name = "SAI_Default"
        Me.SAI_Default.Size = New System.Drawing.Size(80, 23)
        Me.SAI_Default.TabIndex = 8
        '
        'CHK_Nullable
        '
        Me.CHK_Nullable.AutoSize = True
        Me.CHK_Nullable.Location = New System.Drawing.Point(323, 27)
        Me.CHK_Nullable.Name = "CHK_Nullable"
        Me.CHK_Nullable.Size = New System.Drawing.Size(51, 21)
        Me.CHK_Nullable.TabIndex = 9
        Me.CHK_Nullable.Text = "Null"
        Me.CHK_Nullable.UseVisualStyleBackColor = True
        '
        'LAB_Foreign
        '
        Me.LAB_Foreign.Location = New System.Drawing.Point(3, 49)
        Me.LAB_Foreign.Name = "LAB_Foreign"
        Me.LAB_Foreign.Size = New System.Drawing.Size(61, 25)
        Me.LAB_Foreign.TabIndex = 10
        Me.LAB_Foreign.Text = "Foreign"
        Me.LAB_Foreign.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SAI_Foreign
        '
        Me.SAI_Foreign.Location = New System.Drawing.Point(101, 50)
        Me.SAI_Foreign.Name = "SAI_Foreign"
        Me.SAI_Foreign.Size = New System.Drawing.Size(273, 23)
        Me.SAI_Foreign.TabIndex = 11
        '
        'LAB_Comment
        '
        Me.LAB_Comment.Location = New System.Drawing.Point(4, 74)
        Me.LAB_Comment.Name = "LAB_Comment"
        Me.LAB_Comment.Size = New System.Drawing.Size(91, 25)
        Me.LAB_Comment.TabIndex = 12
        Me.LAB_Comment.Text = "Comment"
        Me.LAB_Comment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SAI_Comment
        '
        Me.SAI_Comment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SAI_Comment.Location = New System.Drawing.Point(101, 75)
        Me.SAI_Comment.Name = "SAI_Comment"
        Me.SAI_Comment.Size = New System.Drawing.Size(273, 23)
        Me.SAI_Comment.TabIndex = 13
        '
        'BTN_Delete
        '
        Me.BTN_Delete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Delete.Location = New System.Drawing.Point(383, 1)
        Me.BTN_Delete.Name = "BTN_Delete"
        Me.BTN_Delete.Size = New System.Drawing.Size(60, 23)
        Me.BTN_Delete.TabIndex = 14
        Me.BTN_Delete.Text = "Delete"
        Me.BTN_Delete.UseVisualStyleBackColor = True
        '
        'LAY_QUATEVIK_DTB_Column_editor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.BTN_Delete)
        Me.Controls.Add(Me.SAI_Comment)
        Me.Controls.Add(Me.LAB_Comment)
        Me.Controls.Add(Me.SAI_Foreign)
        Me.Controls.Add(Me.LAB_Foreign)
        Me.Controls.Add(Me.CHK_Nullable)
        Me.Controls.Add(Me.SAI_Default)
        Me.Controls.Add(Me.LAB_Equals)
        Me.Controls.Add(Me.SAI_Name)
        Me.Controls.Add(Me.LAB_Name)
        Me.Controls.Add(Me.COMBO_Type)
        Me.Controls.Add(Me.COMBO_Key)
        Me.Controls.Add(Me.LAB_Key)
        Me.Controls.Add(Me.SAI_sTN)
        Me.Controls.Add(Me.LAB_Truename)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "LAY_QUATEVIK_DTB_Column_editor"
        Me.Size = New System.Drawing.Size(450, 98)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LAB_Truename As System.Windows.Forms.Label
    Friend WithEvents SAI_sTN As System.Windows.Forms.TextBox
    Friend WithEvents LAB_Key As System.Windows.Forms.Label
    Friend WithEvents COMBO_Key As System.Windows.Forms.ComboBox
    Friend WithEvents COMBO_Type As System.Windows.Forms.ComboBox
    Friend WithEvents LAB_Name As System.Windows.Forms.Label
    Friend WithEvents SAI_Name As System.Windows.Forms.TextBox
    Friend WithEvents LAB_Equals As System.Windows.Forms.Label
    Friend WithEvents SAI_Default As System.Windows.Forms.TextBox
    Friend WithEvents CHK_Nullable As System.Windows.Forms.CheckBox
    Friend WithEvents LAB_Foreign As System.Windows.Forms.Label
    Friend WithEvents SAI_Foreign As System.Windows.Forms.TextBox
    Friend WithEvents LAB_Comment As System.Windows.Forms.Label
    Friend WithEvents SAI_Comment As System.Windows.Forms.TextBox
    Friend WithEvents BTN_Delete As System.Windows.Forms.Button

End Class
