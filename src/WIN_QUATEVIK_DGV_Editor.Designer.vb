<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WIN_QUATEVIK_DGV_Editor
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
        Me.PG_DGV = New System.Windows.Forms.ProgressBar()
        Me.BTN_XLS_Load = New System.Windows.Forms.Button()
        Me.BTN_XLS_File = New System.Windows.Forms.Button()
        Me.SAI_XLS_Filename = New System.Windows.Forms.TextBox()
        Me.BTN_XLS_Save = New System.Windows.Forms.Button()
        Me.BTN_CSV_Save = New System.Windows.Forms.Button()
        Me.SAI_CSV_Filename = New System.Windows.Forms.TextBox()
        Me.BTN_CSV_File = New System.Windows.Forms.Button()
        Me.BTN_CSV_Load = New System.Windows.Forms.Button()
        Me.DGV_Tableset = New System.Windows.Forms.DataGridView()
        Me.BTN_Bottom = New System.Windows.Forms.Button()
        Me.BTN_Down = New System.Windows.Forms.Button()
        Me.BTN_Up = New System.Windows.Forms.Button()
        Me.BTN_Top = New System.Windows.Forms.Button()
        Me.BTN_Add_Row = New System.Windows.Forms.Button()
        Me.LAB_Row = New System.Windows.Forms.Label()
        CType(Me.DGV_Tableset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PG_DGV
        '
        Me.PG_DGV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PG_DGV.Location = New System.Drawing.Point(12, 527)
        Me.PG_DGV.Name = "PG_DGV"
        Me.PG_DGV.Size = New System.Drawing.Size(760, 23)
        Me.PG_DGV.TabIndex = 0
        '
        'BTN_XLS_Load
        '
        Me.BTN_XLS_Load.Location = New System.Drawing.Point(14, 12)
        Me.BTN_XLS_Load.Name = "BTN_XLS_Load"
        Me.BTN_XLS_Load.Size = New System.Drawing.Size(75, 25)
        Me.BTN_XLS_Load.TabIndex = 1
        Me.BTN_XLS_Load.Text = "Load"
        Me.BTN_XLS_Load.UseVisualStyleBackColor = True
        '
        'BTN_XLS_File
        '
        Me.BTN_XLS_File.Location = New System.Drawing.Point(95, 12)
        Me.BTN_XLS_File.Name = "BTN_XLS_File"
        Me.BTN_XLS_File.Size = New System.Drawing.Size(75, 25)
        Me.BTN_XLS_File.TabIndex = 2
        Me.BTN_XLS_File.Text = "File"
        Me.BTN_XLS_File.UseVisualStyleBackColor = True
        '
        'SAI_XLS_Filename
        '
        Me.SAI_XLS_Filename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SAI_XLS_Filename.Location = New System.Drawing.Point(176, 12)
        Me.SAI_XLS_Filename.Name = "SAI_XLS_Filename"
        Me.SAI_XLS_Filename.Size = New System.Drawing.Size(515, 23)
        Me.SAI_XLS_Filename.TabIndex = 3
        '
        'BTN_XLS_Save
        '
        Me.BTN_XLS_Save.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_XLS_Save.Location = New System.Drawing.Point(697, 12)
        Me.BTN_XLS_Save.Name = "BTN_XLS_Save"
        Me.BTN_XLS_Save.Size = New System.Drawing.Size(75, 25)
        Me.BTN_XLS_Save.TabIndex = 4
        Me.BTN_XLS_Save.Text = "XLS"
        Me.BTN_XLS_Save.UseVisualStyleBackColor = True
        '
        'BTN_CSV_Save
        '
        Me.BTN_CSV_Save.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_CSV_Save.Location = New System.Drawing.Point(697, 41)
        Me.BTN_CSV_Save.Name = "BTN_CSV_Save"
        Me.BTN_CSV_Save.Size = New System.Drawing.Size(75, 25)
        Me.BTN_CSV_Save.TabIndex = 8
        Me.BTN_CSV_Save.Text = "CSV"
        Me.BTN_CSV_Save.UseVisualStyleBackColor = True
        '
        'SAI_CSV_Filename
        '
        Me.SAI_CSV_Filename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SAI_CSV_Filename.Location = New System.Drawing.Point(176, 42)
        Me.SAI_CSV_Filename.Name = "SAI_CSV_Filename"
        Me.SAI_CSV_Filename.Size = New System.Drawing.Size(515, 23)
        Me.SAI_CSV_Filename.TabIndex = 7
        '
        'BTN_CSV_File
        '
        Me.BTN_CSV_File.Location = New System.Drawing.Point(95, 42)
        Me.BTN_CSV_File.Name = "BTN_CSV_File"
        Me.BTN_CSV_File.Size = New System.Drawing.Size(75, 25)
        Me.BTN_CSV_File.TabIndex = 6
        Me.BTN_CSV_File.Text = "File"
        Me.BTN_CSV_File.UseVisualStyleBackColor = True
        '
        'BTN_CSV_Load
        '
        Me.BTN_CSV_Load.Location = New System.Drawing.Point(14, 41)
        Me.BTN_CSV_Load.Name = "BTN_CSV_Load"
        Me.BTN_CSV_Load.Size = New System.Drawing.Size(75, 25)
        Me.BTN_CSV_Load.TabIndex = 5
        Me.BTN_CSV_Load.Text = "Load"
        Me.BTN_CSV_Load.UseVisualStyleBackColor = True
        '
        'DGV_Tableset
        '
        Me.DGV_Tableset.AllowUserToAddRows = False
        Me.DGV_Tableset.AllowUserToOrderColumns = True
        Me.DGV_Tableset.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Tableset.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Tableset.Location = New System.Drawing.Point(13, 102)
        Me.DGV_Tableset.Name = "DGV_Tableset"
        Me.DGV_Tableset.Size = New System.Drawing.Size(759, 419)
        Me.DGV_Tableset.TabIndex = 9
        '
        'BTN_Bottom
        '
        Me.BTN_Bottom.Location = New System.Drawing.Point(257, 71)
        Me.BTN_Bottom.Name = "BTN_Bottom"
        Me.BTN_Bottom.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Bottom.TabIndex = 22
        Me.BTN_Bottom.Text = "Bottom"
        Me.BTN_Bottom.UseVisualStyleBackColor = True
        '
        'BTN_Down
        '
        Me.BTN_Down.Location = New System.Drawing.Point(176, 71)
        Me.BTN_Down.Name = "BTN_Down"
        Me.BTN_Down.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Down.TabIndex = 21
        Me.BTN_Down.Text = "Down"
        Me.BTN_Down.UseVisualStyleBackColor = True
        '
        'BTN_Up
        '
        Me.BTN_Up.Location = New System.Drawing.Point(95, 71)
        Me.BTN_Up.Name = "BTN_Up"
        Me.BTN_Up.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Up.TabIndex = 20
        Me.BTN_Up.Text = "Up"
        Me.BTN_Up.UseVisualStyleBackColor = True
        '
        'BTN_Top
        '
        Me.BTN_Top.Location = New System.Drawing.Point(14, 71)
        Me.BTN_Top.Name = "BTN_Top"
        Me.BTN_Top.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Top.TabIndex = 19
        Me.BTN_Top.Text = "Top"
        Me.BTN_Top.UseVisualStyleBackColor = True
        '
        'BTN_Add_Row
        '
        Me.BTN_Add_Row.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Add_Row.Location = New System.Drawing.Point(338, 71)
        Me.BTN_Add_Row.Name = "BTN_Add_Row"
        Me.BTN_Add_Row.Size = New System.Drawing.Size(75, 25)
        Me.BTN_Add_Row.TabIndex = 18
        Me.BTN_Add_Row.Text = "Add"
        Me.BTN_Add_Row.UseVisualStyleBackColor = True
        '
        'LAB_Row
        '
        Me.LAB_Row.Location = New System.Drawing.Point(420, 72)
        Me.LAB_Row.Name = "LAB_Row"
        Me.LAB_Row.Size = New System.Drawing.Size(45, 25)
        Me.LAB_Row.TabIndex = 23
        Me.LAB_Row.Text = "Row"
        Me.LAB_Row.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'WIN_QUATEVIK_DGV_Editor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.LAB_Row)
        Me.Controls.Add(Me.BTN_Bottom)
        Me.Controls.Add(Me.BTN_Down)
        Me.Controls.Add(Me.BTN_Up)
        Me.Controls.Add(Me.BTN_Top)
        Me.Controls.Add(Me.BTN_Add_Row)
        Me.Controls.Add(Me.DGV_Tableset)
        Me.Controls.Add(Me.BTN_CSV_Save)
        Me.Controls.Add(Me.SAI_CSV_Filename)
        Me.Controls.Add(Me.BTN_CSV_File)
        Me.Controls.Add(Me.BTN_CSV_Load)
        Me.Controls.Add(Me.BTN_XLS_Save)
        Me.Controls.Add(Me.SAI_XLS_Filename)
        Me.Controls.Add(Me.BTN_XLS_File)
        Me.Controls.Add(Me.BTN_XLS_Load)
        Me.Controls.Add(Me.PG_DGV)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "WIN_QUATEVIK_DGV_Editor"
        Me.Text = "WIN_QUATEVIK_DGV_Editor"
        CType(Me.DGV_Tableset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PG_DGV As System.Windows.Forms.ProgressBar
    Friend WithEvents BTN_XLS_Load As System.Windows.Forms.Button
    Friend WithEvents BTN_XLS_File As System.Windows.Forms.Button
    Friend WithEvents SAI_XLS_Filename As System.Windows.Forms.TextBox
    Friend WithEvents BTN_XLS_Save As System.Windows.Forms.Button
    Friend WithEvents BTN_CSV_Save As System.Windows.Forms.Button
    Friend WithEvents SAI_CSV_Filename As System.Windows.Forms.TextBox
    Friend WithEvents BTN_CSV_File As System.Windows.Forms.Button
    Friend WithEvents BTN_CSV_Load As System.Windows.Forms.Button
    Friend WithEvents DGV_Tableset As System.Windows.Forms.DataGridView
    Friend WithEvents BTN_Bottom As System.Windows.Forms.Button
    Friend WithEvents BTN_Down As System.Windows.Forms.Button
    Friend WithEvents BTN_Up As System.Windows.Forms.Button
    Friend WithEvents BTN_Top As System.Windows.Forms.Button
    Friend WithEvents BTN_Add_Row As System.Windows.Forms.Button
    Friend WithEvents LAB_Row As System.Windows.Forms.Label
End Class
