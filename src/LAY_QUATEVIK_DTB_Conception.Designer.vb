<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LAY_QUATEVIK_DTB_Conception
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
        Me.PNL_Schema = New System.Windows.Forms.Panel()
        Me.LAB_Filename = New System.Windows.Forms.Label()
        Me.BTN_Save = New System.Windows.Forms.Button()
        Me.BTN_Quit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'PNL_Schema
        '
        Me.PNL_Schema.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PNL_Schema.Location = New System.Drawing.Point(0, 0)
        Me.PNL_Schema.Name = "PNL_Schema"
        Me.PNL_Schema.Size = New System.Drawing.Size(759, 500)
        Me.PNL_Schema.TabIndex = 0
        '
        'LAB_Filename
        '
        Me.LAB_Filename.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LAB_Filename.Location = New System.Drawing.Point(4, 508)
        Me.LAB_Filename.Name = "LAB_Filename"
        Me.LAB_Filename.Size = New System.Drawing.Size(555, 23)
        Me.LAB_Filename.TabIndex = 1
        Me.LAB_Filename.Text = "..."
        '
        'BTN_Save
        '
        Me.BTN_Save.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Save.Location = New System.Drawing.Point(565, 505)
        Me.BTN_Save.Name = "BTN_Save"
        Me.BTN_Save.Size = New System.Drawing.Size(92, 28)
        Me.BTN_Save.TabIndex = 2
        Me.BTN_Save.Text = "Save"
        Me.BTN_Save.UseVisualStyleBackColor = True
        '
        'BTN_Quit
        '
        Me.BTN_Quit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Quit.Location = New System.Drawing.Point(663, 505)
        Me.BTN_Quit.Name = "BTN_Quit"
        Me.BTN_Quit.Size = New System.Drawing.Size(92, 28)
        Me.BTN_Quit.TabIndex = 3
        Me.BTN_Quit.Text = "Quit"
        Me.BTN_Quit.UseVisualStyleBackColor = True
        '
        'LAY_QUATEVIK_DTB_Conception
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.BTN_Quit)
        Me.Controls.Add(Me.BTN_Save)
        Me.Controls.Add(Me.LAB_Filename)
        Me.Controls.Add(Me.PNL_Schema)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "LAY_QUATEVIK_DTB_Conception"
        Me.Size = New System.Drawing.Size(759, 536)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PNL_Schema As System.Windows.Forms.Panel
    Friend WithEvents LAB_Filename As System.Windows.Forms.Label
    Friend WithEvents BTN_Save As System.Windows.Forms.Button
    Friend WithEvents BTN_Quit As System.Windows.Forms.Button
End Class
