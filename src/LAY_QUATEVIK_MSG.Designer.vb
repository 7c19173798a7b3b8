<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LAY_QUATEVIK_MSG
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.LAB_Title = New System.Windows.Forms.Label()
        Me.IMG_Msg = New System.Windows.Forms.PictureBox()
        Me.TXT_Msg = New System.Windows.Forms.TextBox()
        CType(Me.IMG_Msg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LAB_Title
        '
        Me.LAB_Title.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LAB_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LAB_Title.Location = New System.Drawing.Point(4, 4)
        Me.LAB_Title.Name = "LAB_Title"
        Me.LAB_Title.Size = New System.Drawing.Size(497, 28)
        Me.LAB_Title.TabIndex = 0
        Me.LAB_Title.Text = "..."
        Me.LAB_Title.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'IMG_Msg
        '
        Me.IMG_Msg.Location = New System.Drawing.Point(4, 36)
        Me.IMG_Msg.Name = "IMG_Msg"
        Me.IMG_Msg.Size = New System.Drawing.Size(128, 128)
        Me.IMG_Msg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.IMG_Msg.TabIndex = 1
        Me.IMG_Msg.TabStop = False
        '
        'TXT_Msg
        '
        Me.TXT_Msg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TXT_Msg.Location = New System.Drawing.Point(138, 36)
        Me.TXT_Msg.Multiline = True
        Me.TXT_Msg.Name = "TXT_Msg"
        Me.TXT_Msg.ReadOnly = True
        Me.TXT_Msg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TXT_Msg.Size = New System.Drawing.Size(363, 268)
        Me.TXT_Msg.TabIndex = 2
        '
        'LAY_QUATEVIK_MSG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TXT_Msg)
        Me.Controls.Add(Me.IMG_Msg)
        Me.Controls.Add(Me.LAB_Title)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "LAY_QUATEVIK_MSG"
        Me.Size = New System.Drawing.Size(505, 308)
        CType(Me.IMG_Msg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LAB_Title As System.Windows.Forms.Label
    Friend WithEvents IMG_Msg As System.Windows.Forms.PictureBox
    Friend WithEvents TXT_Msg As System.Windows.Forms.TextBox
End Class
