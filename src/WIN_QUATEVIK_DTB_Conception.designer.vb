<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WIN_QUATEVIK_DTB_Conception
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
        Me.PNL_DTB_Conceptor = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'PNL_DTB_Conceptor
        '
        Me.PNL_DTB_Conceptor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PNL_DTB_Conceptor.Location = New System.Drawing.Point(13, 12)
        Me.PNL_DTB_Conceptor.Name = "PNL_DTB_Conceptor"
        Me.PNL_DTB_Conceptor.Size = New System.Drawing.Size(759, 536)
        Me.PNL_DTB_Conceptor.TabIndex = 0
        '
        'WIN_QUATEVIK_DTB_Conception
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.PNL_DTB_Conceptor)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "WIN_QUATEVIK_DTB_Conception"
        Me.Text = "Conception dtb form"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PNL_DTB_Conceptor As System.Windows.Forms.Panel
End Class
