<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WIN_QUATEVIK_XML_Analyzer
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
        Me.PNL_XML_Analyser = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'PNL_XML_Analyser
        '
        Me.PNL_XML_Analyser.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PNL_XML_Analyser.Location = New System.Drawing.Point(13, 13)
        Me.PNL_XML_Analyser.Name = "PNL_XML_Analyser"
        Me.PNL_XML_Analyser.Size = New System.Drawing.Size(759, 536)
        Me.PNL_XML_Analyser.TabIndex = 0
        '
        'WIN_QUATEVIK_XML_Analyser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.PNL_XML_Analyser)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "WIN_QUATEVIK_XML_Analyser"
        Me.Text = "WIN_QUATEVIK_XML_Analyser"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PNL_XML_Analyser As System.Windows.Forms.Panel
End Class
