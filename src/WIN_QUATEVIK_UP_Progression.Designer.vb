<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WIN_QUATEVIK_UP_Progression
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
        Me.PG_UI = New System.Windows.Forms.ProgressBar()
        Me.LAB_UI = New System.Windows.Forms.Label()
        Me.LAB_Title = New System.Windows.Forms.Label()
        Me.RTXT_Control = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'PG_UI
        '
        Me.PG_UI.Location = New System.Drawing.Point(12, 527)
        Me.PG_UI.Name = "PG_UI"
        Me.PG_UI.Size = New System.Drawing.Size(760, 23)
        Me.PG_UI.TabIndex = 0
        '
        'LAB_UI
        '
        Me.LAB_UI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LAB_UI.Location = New System.Drawing.Point(12, 499)
        Me.LAB_UI.Name = "LAB_UI"
        Me.LAB_UI.Size = New System.Drawing.Size(760, 25)
        Me.LAB_UI.TabIndex = 1
        Me.LAB_UI.Text = "..."
        Me.LAB_UI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LAB_Title
        '
        Me.LAB_Title.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LAB_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LAB_Title.Location = New System.Drawing.Point(12, 9)
        Me.LAB_Title.Name = "LAB_Title"
        Me.LAB_Title.Size = New System.Drawing.Size(760, 25)
        Me.LAB_Title.TabIndex = 1
        Me.LAB_Title.Text = "Title Here"
        Me.LAB_Title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RTXT_Control
        '
        Me.RTXT_Control.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RTXT_Control.Location = New System.Drawing.Point(15, 38)
        Me.RTXT_Control.Name = "RTXT_Control"
        Me.RTXT_Control.Size = New System.Drawing.Size(757, 458)
        Me.RTXT_Control.TabIndex = 2
        Me.RTXT_Control.Text = ""
        '
        'WIN_QUATEVIK_UP_Progression
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.RTXT_Control)
        Me.Controls.Add(Me.LAB_Title)
        Me.Controls.Add(Me.LAB_UI)
        Me.Controls.Add(Me.PG_UI)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "WIN_QUATEVIK_UP_Progression"
        Me.Text = "Progression"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PG_UI As System.Windows.Forms.ProgressBar
    Friend WithEvents LAB_UI As System.Windows.Forms.Label
    Friend WithEvents LAB_Title As System.Windows.Forms.Label
    Friend WithEvents RTXT_Control As System.Windows.Forms.RichTextBox
End Class
