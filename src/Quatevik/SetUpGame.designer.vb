Namespace Quatevik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetUpGame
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetUpGame))
        Me.grp_participants = New System.Windows.Forms.GroupBox()
        Me.txt_alias_black = New System.Windows.Forms.TextBox()
        Me.txt_alias_green = New System.Windows.Forms.TextBox()
        Me.txt_alias_blue = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl_alias = New System.Windows.Forms.Label()
        Me.txt_alias_red = New System.Windows.Forms.TextBox()
        Me.Lbl_opponent_type = New System.Windows.Forms.Label()
        Me.lbl_pawns = New System.Windows.Forms.Label()
        Me.chk_black = New System.Windows.Forms.CheckBox()
        Me.chk_green = New System.Windows.Forms.CheckBox()
        Me.chk_blue = New System.Windows.Forms.CheckBox()
        Me.chk_red = New System.Windows.Forms.CheckBox()
        Me.pb_black = New System.Windows.Forms.PictureBox()
        Me.pb_green = New System.Windows.Forms.PictureBox()
        Me.pb_bleu = New System.Windows.Forms.PictureBox()
        Me.pb_red = New System.Windows.Forms.PictureBox()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.btn_cancel = New System.Windows.Forms.Button()
        Me.cmb_red_opponent = New System.Windows.Forms.ComboBox()
        Me.cmb_blue_opponent = New System.Windows.Forms.ComboBox()
        Me.cmb_green_opponent = New System.Windows.Forms.ComboBox()
        Me.cmb_black_opponent = New System.Windows.Forms.ComboBox()
        Me.grp_participants.SuspendLayout()
        CType(Me.pb_black, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_green, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_bleu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_red, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grp_participants
        '
        Me.grp_participants.Controls.Add(Me.cmb_black_opponent)
        Me.grp_participants.Controls.Add(Me.cmb_green_opponent)
        Me.grp_participants.Controls.Add(Me.cmb_blue_opponent)
        Me.grp_participants.Controls.Add(Me.cmb_red_opponent)
        Me.grp_participants.Controls.Add(Me.txt_alias_black)
        Me.grp_participants.Controls.Add(Me.txt_alias_green)
        Me.grp_participants.Controls.Add(Me.txt_alias_blue)
        Me.grp_participants.Controls.Add(Me.Label2)
        Me.grp_participants.Controls.Add(Me.lbl_alias)
        Me.grp_participants.Controls.Add(Me.txt_alias_red)
        Me.grp_participants.Controls.Add(Me.Lbl_opponent_type)
        Me.grp_participants.Controls.Add(Me.lbl_pawns)
        Me.grp_participants.Controls.Add(Me.chk_black)
        Me.grp_participants.Controls.Add(Me.chk_green)
        Me.grp_participants.Controls.Add(Me.chk_blue)
        Me.grp_participants.Controls.Add(Me.chk_red)
        Me.grp_participants.Controls.Add(Me.pb_black)
        Me.grp_participants.Controls.Add(Me.pb_green)
        Me.grp_participants.Controls.Add(Me.pb_bleu)
        Me.grp_participants.Controls.Add(Me.pb_red)
        Me.grp_participants.Location = New System.Drawing.Point(12, 15)
        Me.grp_participants.Name = "grp_participants"
        Me.grp_participants.Size = New System.Drawing.Size(426, 256)
        Me.grp_participants.TabIndex = 0
        Me.grp_participants.TabStop = False
        Me.grp_participants.Text = "Participants"
        '
        'txt_alias_black
        '
        Me.txt_alias_black.Location = New System.Drawing.Point(281, 216)
        Me.txt_alias_black.MaxLength = 25
        Me.txt_alias_black.Name = "txt_alias_black"
        Me.txt_alias_black.Size = New System.Drawing.Size(129, 20)
        Me.txt_alias_black.TabIndex = 19
        Me.txt_alias_black.Text = "Black"
        '
        'txt_alias_green
        '
        Me.txt_alias_green.Location = New System.Drawing.Point(281, 172)
        Me.txt_alias_green.MaxLength = 25
        Me.txt_alias_green.Name = "txt_alias_green"
        Me.txt_alias_green.Size = New System.Drawing.Size(129, 20)
        Me.txt_alias_green.TabIndex = 18
        Me.txt_alias_green.Text = "Green"
        '
        'txt_alias_blue
        '
        Me.txt_alias_blue.Location = New System.Drawing.Point(281, 126)
        Me.txt_alias_blue.MaxLength = 25
        Me.txt_alias_blue.Name = "txt_alias_blue"
        Me.txt_alias_blue.Size = New System.Drawing.Size(129, 20)
        Me.txt_alias_blue.TabIndex = 17
        Me.txt_alias_blue.Text = "Blue"
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(14, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(390, 2)
        Me.Label2.TabIndex = 16
        '
        'lbl_alias
        '
        Me.lbl_alias.AutoSize = True
        Me.lbl_alias.Location = New System.Drawing.Point(278, 29)
        Me.lbl_alias.Name = "lbl_alias"
        Me.lbl_alias.Size = New System.Drawing.Size(119, 13)
        Me.lbl_alias.TabIndex = 15
        Me.lbl_alias.Text = "Name or Alias of Player:"
        '
        'txt_alias_red
        '
        Me.txt_alias_red.Location = New System.Drawing.Point(281, 82)
        Me.txt_alias_red.MaxLength = 25
        Me.txt_alias_red.Name = "txt_alias_red"
        Me.txt_alias_red.Size = New System.Drawing.Size(129, 20)
        Me.txt_alias_red.TabIndex = 14
        Me.txt_alias_red.Text = "Red"
        '
        'Lbl_opponent_type
        '
        Me.Lbl_opponent_type.AutoSize = True
        Me.Lbl_opponent_type.Location = New System.Drawing.Point(125, 29)
        Me.Lbl_opponent_type.Name = "Lbl_opponent_type"
        Me.Lbl_opponent_type.Size = New System.Drawing.Size(84, 13)
        Me.Lbl_opponent_type.TabIndex = 13
        Me.Lbl_opponent_type.Text = "Opponent Type:"
        '
        'lbl_pawns
        '
        Me.lbl_pawns.AutoSize = True
        Me.lbl_pawns.Location = New System.Drawing.Point(6, 29)
        Me.lbl_pawns.Name = "lbl_pawns"
        Me.lbl_pawns.Size = New System.Drawing.Size(72, 13)
        Me.lbl_pawns.TabIndex = 8
        Me.lbl_pawns.Text = "Select Pawns"
        '
        'chk_black
        '
        Me.chk_black.AutoSize = True
        Me.chk_black.Location = New System.Drawing.Point(64, 218)
        Me.chk_black.Name = "chk_black"
        Me.chk_black.Size = New System.Drawing.Size(53, 17)
        Me.chk_black.TabIndex = 7
        Me.chk_black.Text = "Black"
        Me.chk_black.UseVisualStyleBackColor = True
        '
        'chk_green
        '
        Me.chk_green.AutoSize = True
        Me.chk_green.Location = New System.Drawing.Point(63, 173)
        Me.chk_green.Name = "chk_green"
        Me.chk_green.Size = New System.Drawing.Size(55, 17)
        Me.chk_green.TabIndex = 6
        Me.chk_green.Text = "Green"
        Me.chk_green.UseVisualStyleBackColor = True
        '
        'chk_blue
        '
        Me.chk_blue.AutoSize = True
        Me.chk_blue.Location = New System.Drawing.Point(63, 128)
        Me.chk_blue.Name = "chk_blue"
        Me.chk_blue.Size = New System.Drawing.Size(47, 17)
        Me.chk_blue.TabIndex = 5
        Me.chk_blue.Text = "Blue"
        Me.chk_blue.UseVisualStyleBackColor = True
        '
        'chk_red
        '
        Me.chk_red.AutoSize = True
        Me.chk_red.Location = New System.Drawing.Point(64, 82)
        Me.chk_red.Name = "chk_red"
        Me.chk_red.Size = New System.Drawing.Size(46, 17)
        Me.chk_red.TabIndex = 4
        Me.chk_red.Text = "Red"
        Me.chk_red.UseVisualStyleBackColor = True
        '
        'pb_black
        '
        Me.pb_black.Image = CType(resources.GetObject("pb_black.Image"), System.Drawing.Image)
        Me.pb_black.Location = New System.Drawing.Point(9, 205)
        Me.pb_black.Name = "pb_black"
        Me.pb_black.Size = New System.Drawing.Size(39, 39)
        Me.pb_black.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb_black.TabIndex = 3
        Me.pb_black.TabStop = False
        '
        'pb_green
        '
        Me.pb_green.Image = CType(resources.GetObject("pb_green.Image"), System.Drawing.Image)
        Me.pb_green.Location = New System.Drawing.Point(9, 160)
        Me.pb_green.Name = "pb_green"
        Me.pb_green.Size = New System.Drawing.Size(39, 39)
        Me.pb_green.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb_green.TabIndex = 2
        Me.pb_green.TabStop = False
        '
        'pb_bleu
        '
        Me.pb_bleu.Image = CType(resources.GetObject("pb_bleu.Image"), System.Drawing.Image)
        Me.pb_bleu.Location = New System.Drawing.Point(9, 115)
        Me.pb_bleu.Name = "pb_bleu"
        Me.pb_bleu.Size = New System.Drawing.Size(39, 39)
        Me.pb_bleu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb_bleu.TabIndex = 1
        Me.pb_bleu.TabStop = False
        '
        'pb_red
        '
        Me.pb_red.Image = CType(resources.GetObject("pb_red.Image"), System.Drawing.Image)
        Me.pb_red.Location = New System.Drawing.Point(9, 69)
        Me.pb_red.Name = "pb_red"
        Me.pb_red.Size = New System.Drawing.Size(39, 40)
        Me.pb_red.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb_red.TabIndex = 0
        Me.pb_red.TabStop = False
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(333, 318)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(82, 25)
        Me.btn_ok.TabIndex = 1
        Me.btn_ok.Text = "&Start game"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(21, 318)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_cancel.TabIndex = 2
        Me.btn_cancel.Text = "&Cancel"
        Me.btn_cancel.UseVisualStyleBackColor = True
        '
        'cmb_red_opponent
        '
        Me.cmb_red_opponent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_red_opponent.FormattingEnabled = True
        Me.cmb_red_opponent.Location = New System.Drawing.Point(118, 81)
        Me.cmb_red_opponent.Name = "cmb_red_opponent"
        Me.cmb_red_opponent.Size = New System.Drawing.Size(152, 21)
        Me.cmb_red_opponent.TabIndex = 20
        '
        'cmb_blue_opponent
        '
        Me.cmb_blue_opponent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_blue_opponent.FormattingEnabled = True
        Me.cmb_blue_opponent.Location = New System.Drawing.Point(118, 125)
        Me.cmb_blue_opponent.Name = "cmb_blue_opponent"
        Me.cmb_blue_opponent.Size = New System.Drawing.Size(152, 21)
        Me.cmb_blue_opponent.TabIndex = 21
        '
        'cmb_green_opponent
        '
        Me.cmb_green_opponent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_green_opponent.FormattingEnabled = True
        Me.cmb_green_opponent.Location = New System.Drawing.Point(118, 171)
        Me.cmb_green_opponent.Name = "cmb_green_opponent"
        Me.cmb_green_opponent.Size = New System.Drawing.Size(152, 21)
        Me.cmb_green_opponent.TabIndex = 22
        '
        'cmb_black_opponent
        '
        Me.cmb_black_opponent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_black_opponent.FormattingEnabled = True
        Me.cmb_black_opponent.Location = New System.Drawing.Point(118, 216)
        Me.cmb_black_opponent.Name = "cmb_black_opponent"
        Me.cmb_black_opponent.Size = New System.Drawing.Size(152, 21)
        Me.cmb_black_opponent.TabIndex = 23
        '
        'SetUpGame
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 363)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.grp_participants)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetUpGame"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Choose Players"
        Me.grp_participants.ResumeLayout(False)
        Me.grp_participants.PerformLayout()
        CType(Me.pb_black, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_green, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_bleu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_red, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grp_participants As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_pawns As System.Windows.Forms.Label
    Friend WithEvents chk_black As System.Windows.Forms.CheckBox
    Friend WithEvents chk_green As System.Windows.Forms.CheckBox
    Friend WithEvents chk_blue As System.Windows.Forms.CheckBox
    Friend WithEvents chk_red As System.Windows.Forms.CheckBox
    Friend WithEvents pb_black As System.Windows.Forms.PictureBox
    Friend WithEvents pb_green As System.Windows.Forms.PictureBox
    Friend WithEvents pb_bleu As System.Windows.Forms.PictureBox
    Friend WithEvents pb_red As System.Windows.Forms.PictureBox
    Friend WithEvents txt_alias_black As System.Windows.Forms.TextBox
    Friend WithEvents txt_alias_green As System.Windows.Forms.TextBox
    Friend WithEvents txt_alias_blue As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbl_alias As System.Windows.Forms.Label
    Friend WithEvents txt_alias_red As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_opponent_type As System.Windows.Forms.Label
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents cmb_black_opponent As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_green_opponent As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_blue_opponent As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_red_opponent As System.Windows.Forms.ComboBox
End Class
End Namespace
