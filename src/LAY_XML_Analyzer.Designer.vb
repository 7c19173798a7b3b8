<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LAY_XML_Analyzer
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
        Me.LAB_Filename = New System.Windows.Forms.Label()
        Me.BTN_Save = New System.Windows.Forms.Button()
        Me.BTN_Quit = New System.Windows.Forms.Button()
        Me.PNL_Struct = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'LAB_Filename
        '
        Me.LAB_Filename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LAB_Filename.Location = New System.Drawing.Point(4, 4)
        Me.LAB_Filename.Name = "LAB_Filename"
        Me.LAB_Filename.Size = New System.Drawing.Size(589, 25)
        Me.LAB_Filename.TabIndex = 0
        Me.LAB_Filename.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BTN_Save
        '
        Me.BTN_Save.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Save.Location = New System.Drawing.Point(599, 4)
        Me.BTN_Save.Name = "BTN_Save"
        Me.BTN_Save.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Save.TabIndex = 1
        Me.BTN_Save.Text = "Save"
        Me.BTN_Save.UseVisualStyleBackColor = True
        '
        'BTN_Quit
        '
        Me.BTN_Quit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Quit.Location = New System.Drawing.Point(680, 4)
        Me.BTN_Quit.Name = "BTN_Quit"
        Me.BTN_Quit.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Quit.TabIndex = 2
        Me.BTN_Quit.Text = "Quit"
        Me.BTN_Quit.UseVisualStyleBackColor = True
        '
        'PNL_Struct
        '
        Me.PNL_Struct.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PNL_Struct.Location = New System.Drawing.Point(4, 35)
        Me.PNL_Struct.Name = "PNL_Struct"
        Me.PNL_Struct.Size = New System.Drawing.Size(751, 497)
        Me.PNL_Struct.TabIndex = 3
        '
        'LAY_XML_Analyzer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PNL_Struct)
        Me.Controls.Add(Me.BTN_Quit)
        Me.Controls.Add(Me.BTN_Save)
        Me.Controls.Add(Me.LAB_Filename)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "LAY_XML_Analyzer"
        Me.Size = New System.Drawing.Size(759, 536)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LAB_Filename As System.Windows.Forms.Label
    Friend WithEvents BTN_Save As System.Windows.Forms.Button
    Friend WithEvents BTN_Quit As System.Windows.Forms.Button
    Friend WithEvents PNL_Struct As System.Windows.Forms.Panel
End Class
