<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WIN_QUATEVIK_MSG_LIST_Message_View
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
        Me.LIST_Msg = New System.Windows.Forms.ListBox()
        Me.PNL_MSG = New System.Windows.Forms.Panel()
        Me.BTN_Quit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LIST_Msg
        '
        Me.LIST_Msg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LIST_Msg.FormattingEnabled = True
        Me.LIST_Msg.ItemHeight = 16
        Me.LIST_Msg.Location = New System.Drawing.Point(11, 9)
        Me.LIST_Msg.Name = "LIST_Msg"
        Me.LIST_Msg.Size = New System.Drawing.Size(200, 308)
        Me.LIST_Msg.TabIndex = 0
        '
        'PNL_MSG
        '
        Me.PNL_MSG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PNL_MSG.Location = New System.Drawing.Point(217, 9)
        Me.PNL_MSG.Name = "PNL_MSG"
        Me.PNL_MSG.Size = New System.Drawing.Size(505, 308)
        Me.PNL_MSG.TabIndex = 1
        '
        'BTN_Quit
        '
        Me.BTN_Quit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Quit.Location = New System.Drawing.Point(647, 323)
        Me.BTN_Quit.Name = "BTN_Quit"
        Me.BTN_Quit.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Quit.TabIndex = 2
        Me.BTN_Quit.Text = "Close"
        Me.BTN_Quit.UseVisualStyleBackColor = True
        '
        'WIN_QUATEVIK_MSG_LIST_Message_View
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(733, 356)
        Me.Controls.Add(Me.BTN_Quit)
        Me.Controls.Add(Me.PNL_MSG)
        Me.Controls.Add(Me.LIST_Msg)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "WIN_QUATEVIK_MSG_LIST_Message_View"
        Me.Text = "Messages"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LIST_Msg As System.Windows.Forms.ListBox
    Friend WithEvents PNL_MSG As System.Windows.Forms.Panel
    Friend WithEvents BTN_Quit As System.Windows.Forms.Button
End Class
