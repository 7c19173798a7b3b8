<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WIN_QUATEVIK_UP_Licence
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
        Me.CHK_Agree = New System.Windows.Forms.CheckBox()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.PNL_MSG = New System.Windows.Forms.Panel()
        Me.BTN_Next = New System.Windows.Forms.Button()
        Me.BTN_Previous = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CHK_Agree
        '
        Me.CHK_Agree.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CHK_Agree.AutoSize = True
        Me.CHK_Agree.Location = New System.Drawing.Point(296, 326)
        Me.CHK_Agree.Name = "CHK_Agree"
        Me.CHK_Agree.Size = New System.Drawing.Size(139, 21)
        Me.CHK_Agree.TabIndex = 4
        Me.CHK_Agree.Text = "I accept the terms"
        Me.CHK_Agree.UseVisualStyleBackColor = True
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Cancel.Location = New System.Drawing.Point(441, 323)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Cancel.TabIndex = 5
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = True
        '
        'PNL_MSG
        '
        Me.PNL_MSG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PNL_MSG.BackColor = System.Drawing.Color.Silver
        Me.PNL_MSG.Location = New System.Drawing.Point(11, 9)
        Me.PNL_MSG.Name = "PNL_MSG"
        Me.PNL_MSG.Size = New System.Drawing.Size(505, 308)
        Me.PNL_MSG.TabIndex = 1
        '
        'BTN_Next
        '
        Me.BTN_Next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_Next.Location = New System.Drawing.Point(93, 322)
        Me.BTN_Next.Name = "BTN_Next"
        Me.BTN_Next.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Next.TabIndex = 3
        Me.BTN_Next.Text = "Next"
        Me.BTN_Next.UseVisualStyleBackColor = True
        '
        'BTN_Previous
        '
        Me.BTN_Previous.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_Previous.Location = New System.Drawing.Point(11, 322)
        Me.BTN_Previous.Name = "BTN_Previous"
        Me.BTN_Previous.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Previous.TabIndex = 2
        Me.BTN_Previous.Text = "Previous"
        Me.BTN_Previous.UseVisualStyleBackColor = True
        '
        'WIN_QUATEVIK_UP_Licence
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(526, 356)
        Me.Controls.Add(Me.BTN_Next)
        Me.Controls.Add(Me.BTN_Previous)
        Me.Controls.Add(Me.CHK_Agree)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.PNL_MSG)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "WIN_QUATEVIK_UP_Licence"
        Me.Text = "Licence"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CHK_Agree As System.Windows.Forms.CheckBox
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button
    Friend WithEvents PNL_MSG As System.Windows.Forms.Panel
    Friend WithEvents BTN_Next As System.Windows.Forms.Button
    Friend WithEvents BTN_Previous As System.Windows.Forms.Button
End Class
