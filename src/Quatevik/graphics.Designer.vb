Namespace Quatevik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class graphics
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(graphics))
        Me.pb_circel = New System.Windows.Forms.PictureBox()
        Me.lbl_circel = New System.Windows.Forms.Label()
        Me.pb_red = New System.Windows.Forms.PictureBox()
        Me.lbl_red = New System.Windows.Forms.Label()
        Me.pb_green = New System.Windows.Forms.PictureBox()
        Me.lbl_green = New System.Windows.Forms.Label()
        Me.pb_blue = New System.Windows.Forms.PictureBox()
        Me.lbl_blue = New System.Windows.Forms.Label()
        Me.pb_black = New System.Windows.Forms.PictureBox()
        Me.lbl_black = New System.Windows.Forms.Label()
        Me.player_red = New System.Windows.Forms.PictureBox()
        Me.lbl_player_red = New System.Windows.Forms.Label()
        Me.player_green = New System.Windows.Forms.PictureBox()
        Me.lbl_player_green = New System.Windows.Forms.Label()
        Me.player_blue = New System.Windows.Forms.PictureBox()
        Me.lbl_player_blue = New System.Windows.Forms.Label()
        Me.player_black = New System.Windows.Forms.PictureBox()
        Me.lbl_player_black = New System.Windows.Forms.Label()
        Me.pb_dice_1 = New System.Windows.Forms.PictureBox()
        Me.dice_gif = New System.Windows.Forms.PictureBox()
        Me.lbl_dice_gif = New System.Windows.Forms.Label()
        Me.lbl_pb_dice_1 = New System.Windows.Forms.Label()
        Me.pb_dice_2 = New System.Windows.Forms.PictureBox()
        Me.lbl_pb_dice_2 = New System.Windows.Forms.Label()
        Me.pb_dice_3 = New System.Windows.Forms.PictureBox()
        Me.lbl_p_dice_3 = New System.Windows.Forms.Label()
        Me.lbl_pb_dice_4 = New System.Windows.Forms.Label()
        Me.pb_dice_4 = New System.Windows.Forms.PictureBox()
        Me.lbl_pb_dice_5 = New System.Windows.Forms.Label()
        Me.pb_dice_5 = New System.Windows.Forms.PictureBox()
        Me.lbl_pb_dice_6 = New System.Windows.Forms.Label()
        Me.pb_dice_6 = New System.Windows.Forms.PictureBox()
        Me.focus_kader = New System.Windows.Forms.PictureBox()
        Me.lbl_focus_kader = New System.Windows.Forms.Label()
        Me.pb_handje = New System.Windows.Forms.PictureBox()
        Me.lbl_pb_handje = New System.Windows.Forms.Label()
        Me.pb_verboden_handje = New System.Windows.Forms.PictureBox()
        Me.lbl_verboden_handje = New System.Windows.Forms.Label()
        Me.pb_english_flag = New System.Windows.Forms.PictureBox()
        Me.lbl_english_flag = New System.Windows.Forms.Label()
        Me.lbl_us_flag = New System.Windows.Forms.Label()
        Me.pb_us_flag = New System.Windows.Forms.PictureBox()
        Me.pb_sound_on = New System.Windows.Forms.PictureBox()
        Me.pb_sound_off = New System.Windows.Forms.PictureBox()
        Me.lbl_sound_on = New System.Windows.Forms.Label()
        Me.lbl_sound_off = New System.Windows.Forms.Label()
        CType(Me.pb_circel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_red, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_green, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_blue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_black, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.player_red, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.player_green, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.player_blue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.player_black, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_dice_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dice_gif, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_dice_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_dice_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_dice_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_dice_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_dice_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.focus_kader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_handje, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_verboden_handje, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_english_flag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_us_flag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_sound_on, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_sound_off, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pb_circel
        '
        Me.pb_circel.Image = CType(resources.GetObject("pb_circel.Image"), System.Drawing.Image)
        Me.pb_circel.Location = New System.Drawing.Point(38, 23)
        Me.pb_circel.Name = "pb_circel"
        Me.pb_circel.Size = New System.Drawing.Size(39, 39)
        Me.pb_circel.TabIndex = 0
        Me.pb_circel.TabStop = False
        '
        'lbl_circel
        '
        Me.lbl_circel.AutoSize = True
        Me.lbl_circel.Location = New System.Drawing.Point(35, 76)
        Me.lbl_circel.Name = "lbl_circel"
        Me.lbl_circel.Size = New System.Drawing.Size(50, 13)
        Me.lbl_circel.TabIndex = 1
        Me.lbl_circel.Text = "pb_cirkel"
        '
        'pb_red
        '
        Me.pb_red.Image = CType(resources.GetObject("pb_red.Image"), System.Drawing.Image)
        Me.pb_red.Location = New System.Drawing.Point(114, 23)
        Me.pb_red.Name = "pb_red"
        Me.pb_red.Size = New System.Drawing.Size(39, 39)
        Me.pb_red.TabIndex = 2
        Me.pb_red.TabStop = False
        '
        'lbl_red
        '
        Me.lbl_red.AutoSize = True
        Me.lbl_red.Location = New System.Drawing.Point(111, 76)
        Me.lbl_red.Name = "lbl_red"
        Me.lbl_red.Size = New System.Drawing.Size(40, 13)
        Me.lbl_red.TabIndex = 3
        Me.lbl_red.Text = "pb_red"
        '
        'pb_green
        '
        Me.pb_green.Image = CType(resources.GetObject("pb_green.Image"), System.Drawing.Image)
        Me.pb_green.Location = New System.Drawing.Point(179, 23)
        Me.pb_green.Name = "pb_green"
        Me.pb_green.Size = New System.Drawing.Size(39, 39)
        Me.pb_green.TabIndex = 4
        Me.pb_green.TabStop = False
        '
        'lbl_green
        '
        Me.lbl_green.AutoSize = True
        Me.lbl_green.Location = New System.Drawing.Point(178, 76)
        Me.lbl_green.Name = "lbl_green"
        Me.lbl_green.Size = New System.Drawing.Size(52, 13)
        Me.lbl_green.TabIndex = 5
        Me.lbl_green.Text = "pb_green"
        '
        'pb_blue
        '
        Me.pb_blue.Image = CType(resources.GetObject("pb_blue.Image"), System.Drawing.Image)
        Me.pb_blue.Location = New System.Drawing.Point(249, 23)
        Me.pb_blue.Name = "pb_blue"
        Me.pb_blue.Size = New System.Drawing.Size(39, 39)
        Me.pb_blue.TabIndex = 6
        Me.pb_blue.TabStop = False
        '
        'lbl_blue
        '
        Me.lbl_blue.AutoSize = True
        Me.lbl_blue.Location = New System.Drawing.Point(246, 76)
        Me.lbl_blue.Name = "lbl_blue"
        Me.lbl_blue.Size = New System.Drawing.Size(45, 13)
        Me.lbl_blue.TabIndex = 7
        Me.lbl_blue.Text = "pb_blue"
        '
        'pb_black
        '
        Me.pb_black.Image = CType(resources.GetObject("pb_black.Image"), System.Drawing.Image)
        Me.pb_black.Location = New System.Drawing.Point(323, 21)
        Me.pb_black.Name = "pb_black"
        Me.pb_black.Size = New System.Drawing.Size(39, 39)
        Me.pb_black.TabIndex = 8
        Me.pb_black.TabStop = False
        '
        'lbl_black
        '
        Me.lbl_black.AutoSize = True
        Me.lbl_black.Location = New System.Drawing.Point(320, 76)
        Me.lbl_black.Name = "lbl_black"
        Me.lbl_black.Size = New System.Drawing.Size(51, 13)
        Me.lbl_black.TabIndex = 9
        Me.lbl_black.Text = "pb_black"
        '
        'player_red
        '
        Me.player_red.Image = CType(resources.GetObject("player_red.Image"), System.Drawing.Image)
        Me.player_red.Location = New System.Drawing.Point(117, 122)
        Me.player_red.Name = "player_red"
        Me.player_red.Size = New System.Drawing.Size(39, 39)
        Me.player_red.TabIndex = 10
        Me.player_red.TabStop = False
        '
        'lbl_player_red
        '
        Me.lbl_player_red.AutoSize = True
        Me.lbl_player_red.Location = New System.Drawing.Point(108, 164)
        Me.lbl_player_red.Name = "lbl_player_red"
        Me.lbl_player_red.Size = New System.Drawing.Size(56, 13)
        Me.lbl_player_red.TabIndex = 11
        Me.lbl_player_red.Text = "player_red"
        '
        'player_green
        '
        Me.player_green.Image = CType(resources.GetObject("player_green.Image"), System.Drawing.Image)
        Me.player_green.Location = New System.Drawing.Point(181, 122)
        Me.player_green.Name = "player_green"
        Me.player_green.Size = New System.Drawing.Size(39, 39)
        Me.player_green.TabIndex = 12
        Me.player_green.TabStop = False
        '
        'lbl_player_green
        '
        Me.lbl_player_green.AutoSize = True
        Me.lbl_player_green.Location = New System.Drawing.Point(167, 164)
        Me.lbl_player_green.Name = "lbl_player_green"
        Me.lbl_player_green.Size = New System.Drawing.Size(68, 13)
        Me.lbl_player_green.TabIndex = 13
        Me.lbl_player_green.Text = "player_green"
        '
        'player_blue
        '
        Me.player_blue.Image = CType(resources.GetObject("player_blue.Image"), System.Drawing.Image)
        Me.player_blue.Location = New System.Drawing.Point(250, 122)
        Me.player_blue.Name = "player_blue"
        Me.player_blue.Size = New System.Drawing.Size(39, 39)
        Me.player_blue.TabIndex = 14
        Me.player_blue.TabStop = False
        '
        'lbl_player_blue
        '
        Me.lbl_player_blue.AutoSize = True
        Me.lbl_player_blue.Location = New System.Drawing.Point(241, 164)
        Me.lbl_player_blue.Name = "lbl_player_blue"
        Me.lbl_player_blue.Size = New System.Drawing.Size(61, 13)
        Me.lbl_player_blue.TabIndex = 15
        Me.lbl_player_blue.Text = "player_blue"
        '
        'player_black
        '
        Me.player_black.Image = CType(resources.GetObject("player_black.Image"), System.Drawing.Image)
        Me.player_black.Location = New System.Drawing.Point(323, 122)
        Me.player_black.Name = "player_black"
        Me.player_black.Size = New System.Drawing.Size(39, 39)
        Me.player_black.TabIndex = 16
        Me.player_black.TabStop = False
        '
        'lbl_player_black
        '
        Me.lbl_player_black.AutoSize = True
        Me.lbl_player_black.Location = New System.Drawing.Point(308, 164)
        Me.lbl_player_black.Name = "lbl_player_black"
        Me.lbl_player_black.Size = New System.Drawing.Size(67, 13)
        Me.lbl_player_black.TabIndex = 17
        Me.lbl_player_black.Text = "player_black"
        '
        'pb_dice_1
        '
        Me.pb_dice_1.Image = CType(resources.GetObject("pb_dice_1.Image"), System.Drawing.Image)
        Me.pb_dice_1.Location = New System.Drawing.Point(414, 21)
        Me.pb_dice_1.Name = "pb_dice_1"
        Me.pb_dice_1.Size = New System.Drawing.Size(50, 50)
        Me.pb_dice_1.TabIndex = 18
        Me.pb_dice_1.TabStop = False
        '
        'dice_gif
        '
        Me.dice_gif.Image = CType(resources.GetObject("dice_gif.Image"), System.Drawing.Image)
        Me.dice_gif.Location = New System.Drawing.Point(27, 111)
        Me.dice_gif.Name = "dice_gif"
        Me.dice_gif.Size = New System.Drawing.Size(50, 50)
        Me.dice_gif.TabIndex = 19
        Me.dice_gif.TabStop = False
        '
        'lbl_dice_gif
        '
        Me.lbl_dice_gif.AutoSize = True
        Me.lbl_dice_gif.Location = New System.Drawing.Point(33, 164)
        Me.lbl_dice_gif.Name = "lbl_dice_gif"
        Me.lbl_dice_gif.Size = New System.Drawing.Size(44, 13)
        Me.lbl_dice_gif.TabIndex = 20
        Me.lbl_dice_gif.Text = "dice_gif"
        '
        'lbl_pb_dice_1
        '
        Me.lbl_pb_dice_1.AutoSize = True
        Me.lbl_pb_dice_1.Location = New System.Drawing.Point(411, 76)
        Me.lbl_pb_dice_1.Name = "lbl_pb_dice_1"
        Me.lbl_pb_dice_1.Size = New System.Drawing.Size(57, 13)
        Me.lbl_pb_dice_1.TabIndex = 21
        Me.lbl_pb_dice_1.Text = "pb_dice_1"
        '
        'pb_dice_2
        '
        Me.pb_dice_2.Image = CType(resources.GetObject("pb_dice_2.Image"), System.Drawing.Image)
        Me.pb_dice_2.Location = New System.Drawing.Point(475, 21)
        Me.pb_dice_2.Name = "pb_dice_2"
        Me.pb_dice_2.Size = New System.Drawing.Size(50, 50)
        Me.pb_dice_2.TabIndex = 22
        Me.pb_dice_2.TabStop = False
        '
        'lbl_pb_dice_2
        '
        Me.lbl_pb_dice_2.AutoSize = True
        Me.lbl_pb_dice_2.Location = New System.Drawing.Point(472, 76)
        Me.lbl_pb_dice_2.Name = "lbl_pb_dice_2"
        Me.lbl_pb_dice_2.Size = New System.Drawing.Size(57, 13)
        Me.lbl_pb_dice_2.TabIndex = 23
        Me.lbl_pb_dice_2.Text = "pb_dice_2"
        '
        'pb_dice_3
        '
        Me.pb_dice_3.Image = CType(resources.GetObject("pb_dice_3.Image"), System.Drawing.Image)
        Me.pb_dice_3.Location = New System.Drawing.Point(538, 21)
        Me.pb_dice_3.Name = "pb_dice_3"
        Me.pb_dice_3.Size = New System.Drawing.Size(50, 50)
        Me.pb_dice_3.TabIndex = 24
        Me.pb_dice_3.TabStop = False
        '
        'lbl_p_dice_3
        '
        Me.lbl_p_dice_3.AutoSize = True
        Me.lbl_p_dice_3.Location = New System.Drawing.Point(535, 76)
        Me.lbl_p_dice_3.Name = "lbl_p_dice_3"
        Me.lbl_p_dice_3.Size = New System.Drawing.Size(57, 13)
        Me.lbl_p_dice_3.TabIndex = 25
        Me.lbl_p_dice_3.Text = "pb_dice_3"
        '
        'lbl_pb_dice_4
        '
        Me.lbl_pb_dice_4.AutoSize = True
        Me.lbl_pb_dice_4.Location = New System.Drawing.Point(600, 76)
        Me.lbl_pb_dice_4.Name = "lbl_pb_dice_4"
        Me.lbl_pb_dice_4.Size = New System.Drawing.Size(57, 13)
        Me.lbl_pb_dice_4.TabIndex = 27
        Me.lbl_pb_dice_4.Text = "pb_dice_4"
        '
        'pb_dice_4
        '
        Me.pb_dice_4.Image = CType(resources.GetObject("pb_dice_4.Image"), System.Drawing.Image)
        Me.pb_dice_4.Location = New System.Drawing.Point(603, 21)
        Me.pb_dice_4.Name = "pb_dice_4"
        Me.pb_dice_4.Size = New System.Drawing.Size(50, 50)
        Me.pb_dice_4.TabIndex = 26
        Me.pb_dice_4.TabStop = False
        '
        'lbl_pb_dice_5
        '
        Me.lbl_pb_dice_5.AutoSize = True
        Me.lbl_pb_dice_5.Location = New System.Drawing.Point(411, 166)
        Me.lbl_pb_dice_5.Name = "lbl_pb_dice_5"
        Me.lbl_pb_dice_5.Size = New System.Drawing.Size(57, 13)
        Me.lbl_pb_dice_5.TabIndex = 29
        Me.lbl_pb_dice_5.Text = "pb_dice_5"
        '
        'pb_dice_5
        '
        Me.pb_dice_5.Image = CType(resources.GetObject("pb_dice_5.Image"), System.Drawing.Image)
        Me.pb_dice_5.Location = New System.Drawing.Point(414, 111)
        Me.pb_dice_5.Name = "pb_dice_5"
        Me.pb_dice_5.Size = New System.Drawing.Size(50, 50)
        Me.pb_dice_5.TabIndex = 28
        Me.pb_dice_5.TabStop = False
        '
        'lbl_pb_dice_6
        '
        Me.lbl_pb_dice_6.AutoSize = True
        Me.lbl_pb_dice_6.Location = New System.Drawing.Point(472, 166)
        Me.lbl_pb_dice_6.Name = "lbl_pb_dice_6"
        Me.lbl_pb_dice_6.Size = New System.Drawing.Size(57, 13)
        Me.lbl_pb_dice_6.TabIndex = 31
        Me.lbl_pb_dice_6.Text = "pb_dice_6"
        '
        'pb_dice_6
        '
        Me.pb_dice_6.Image = CType(resources.GetObject("pb_dice_6.Image"), System.Drawing.Image)
        Me.pb_dice_6.Location = New System.Drawing.Point(475, 111)
        Me.pb_dice_6.Name = "pb_dice_6"
        Me.pb_dice_6.Size = New System.Drawing.Size(50, 50)
        Me.pb_dice_6.TabIndex = 30
        Me.pb_dice_6.TabStop = False
        '
        'focus_kader
        '
        Me.focus_kader.Image = CType(resources.GetObject("focus_kader.Image"), System.Drawing.Image)
        Me.focus_kader.Location = New System.Drawing.Point(578, 111)
        Me.focus_kader.Name = "focus_kader"
        Me.focus_kader.Size = New System.Drawing.Size(39, 39)
        Me.focus_kader.TabIndex = 32
        Me.focus_kader.TabStop = False
        '
        'lbl_focus_kader
        '
        Me.lbl_focus_kader.AutoSize = True
        Me.lbl_focus_kader.Location = New System.Drawing.Point(560, 164)
        Me.lbl_focus_kader.Name = "lbl_focus_kader"
        Me.lbl_focus_kader.Size = New System.Drawing.Size(66, 13)
        Me.lbl_focus_kader.TabIndex = 33
        Me.lbl_focus_kader.Text = "focus_kader"
        '
        'pb_handje
        '
        Me.pb_handje.Image = CType(resources.GetObject("pb_handje.Image"), System.Drawing.Image)
        Me.pb_handje.Location = New System.Drawing.Point(662, 118)
        Me.pb_handje.Name = "pb_handje"
        Me.pb_handje.Size = New System.Drawing.Size(17, 22)
        Me.pb_handje.TabIndex = 34
        Me.pb_handje.TabStop = False
        '
        'lbl_pb_handje
        '
        Me.lbl_pb_handje.AutoSize = True
        Me.lbl_pb_handje.Location = New System.Drawing.Point(650, 164)
        Me.lbl_pb_handje.Name = "lbl_pb_handje"
        Me.lbl_pb_handje.Size = New System.Drawing.Size(57, 13)
        Me.lbl_pb_handje.TabIndex = 35
        Me.lbl_pb_handje.Text = "pb_handje"
        '
        'pb_verboden_handje
        '
        Me.pb_verboden_handje.Image = CType(resources.GetObject("pb_verboden_handje.Image"), System.Drawing.Image)
        Me.pb_verboden_handje.Location = New System.Drawing.Point(38, 197)
        Me.pb_verboden_handje.Name = "pb_verboden_handje"
        Me.pb_verboden_handje.Size = New System.Drawing.Size(17, 22)
        Me.pb_verboden_handje.TabIndex = 36
        Me.pb_verboden_handje.TabStop = False
        '
        'lbl_verboden_handje
        '
        Me.lbl_verboden_handje.AutoSize = True
        Me.lbl_verboden_handje.Location = New System.Drawing.Point(-2, 222)
        Me.lbl_verboden_handje.Name = "lbl_verboden_handje"
        Me.lbl_verboden_handje.Size = New System.Drawing.Size(108, 13)
        Me.lbl_verboden_handje.TabIndex = 37
        Me.lbl_verboden_handje.Text = "pb_verboden_handje"
        '
        'pb_english_flag
        '
        Me.pb_english_flag.Image = CType(resources.GetObject("pb_english_flag.Image"), System.Drawing.Image)
        Me.pb_english_flag.Location = New System.Drawing.Point(281, 199)
        Me.pb_english_flag.Name = "pb_english_flag"
        Me.pb_english_flag.Size = New System.Drawing.Size(40, 21)
        Me.pb_english_flag.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb_english_flag.TabIndex = 38
        Me.pb_english_flag.TabStop = False
        '
        'lbl_english_flag
        '
        Me.lbl_english_flag.AutoSize = True
        Me.lbl_english_flag.Location = New System.Drawing.Point(261, 223)
        Me.lbl_english_flag.Name = "lbl_english_flag"
        Me.lbl_english_flag.Size = New System.Drawing.Size(81, 13)
        Me.lbl_english_flag.TabIndex = 39
        Me.lbl_english_flag.Text = "pb_english_flag"
        '
        'lbl_us_flag
        '
        Me.lbl_us_flag.AutoSize = True
        Me.lbl_us_flag.Location = New System.Drawing.Point(370, 221)
        Me.lbl_us_flag.Name = "lbl_us_flag"
        Me.lbl_us_flag.Size = New System.Drawing.Size(59, 13)
        Me.lbl_us_flag.TabIndex = 41
        Me.lbl_us_flag.Text = "pb_us_flag"
        '
        'pb_us_flag
        '
        Me.pb_us_flag.Image = CType(resources.GetObject("pb_us_flag.Image"), System.Drawing.Image)
        Me.pb_us_flag.Location = New System.Drawing.Point(390, 197)
        Me.pb_us_flag.Name = "pb_us_flag"
        Me.pb_us_flag.Size = New System.Drawing.Size(40, 21)
        Me.pb_us_flag.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb_us_flag.TabIndex = 40
        Me.pb_us_flag.TabStop = False
        '
        'pb_sound_on
        '
        Me.pb_sound_on.Image = CType(resources.GetObject("pb_sound_on.Image"), System.Drawing.Image)
        Me.pb_sound_on.Location = New System.Drawing.Point(459, 195)
        Me.pb_sound_on.Name = "pb_sound_on"
        Me.pb_sound_on.Size = New System.Drawing.Size(17, 16)
        Me.pb_sound_on.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb_sound_on.TabIndex = 42
        Me.pb_sound_on.TabStop = False
        '
        'pb_sound_off
        '
        Me.pb_sound_off.Image = CType(resources.GetObject("pb_sound_off.Image"), System.Drawing.Image)
        Me.pb_sound_off.Location = New System.Drawing.Point(563, 195)
        Me.pb_sound_off.Name = "pb_sound_off"
        Me.pb_sound_off.Size = New System.Drawing.Size(19, 16)
        Me.pb_sound_off.TabIndex = 43
        Me.pb_sound_off.TabStop = False
        '
        'lbl_sound_on
        '
        Me.lbl_sound_on.AutoSize = True
        Me.lbl_sound_on.Location = New System.Drawing.Point(443, 223)
        Me.lbl_sound_on.Name = "lbl_sound_on"
        Me.lbl_sound_on.Size = New System.Drawing.Size(72, 13)
        Me.lbl_sound_on.TabIndex = 44
        Me.lbl_sound_on.Text = "pb_sound_on"
        '
        'lbl_sound_off
        '
        Me.lbl_sound_off.AutoSize = True
        Me.lbl_sound_off.Location = New System.Drawing.Point(545, 221)
        Me.lbl_sound_off.Name = "lbl_sound_off"
        Me.lbl_sound_off.Size = New System.Drawing.Size(72, 13)
        Me.lbl_sound_off.TabIndex = 45
        Me.lbl_sound_off.Text = "pb_sound_off"
        '
        'graphics
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(748, 261)
        Me.Controls.Add(Me.lbl_sound_off)
        Me.Controls.Add(Me.lbl_sound_on)
        Me.Controls.Add(Me.pb_sound_off)
        Me.Controls.Add(Me.pb_sound_on)
        Me.Controls.Add(Me.lbl_us_flag)
        Me.Controls.Add(Me.pb_us_flag)
        Me.Controls.Add(Me.lbl_english_flag)
        Me.Controls.Add(Me.pb_english_flag)
        Me.Controls.Add(Me.lbl_verboden_handje)
        Me.Controls.Add(Me.pb_verboden_handje)
        Me.Controls.Add(Me.lbl_pb_handje)
        Me.Controls.Add(Me.pb_handje)
        Me.Controls.Add(Me.lbl_focus_kader)
        Me.Controls.Add(Me.focus_kader)
        Me.Controls.Add(Me.lbl_pb_dice_6)
        Me.Controls.Add(Me.pb_dice_6)
        Me.Controls.Add(Me.lbl_pb_dice_5)
        Me.Controls.Add(Me.pb_dice_5)
        Me.Controls.Add(Me.lbl_pb_dice_4)
        Me.Controls.Add(Me.pb_dice_4)
        Me.Controls.Add(Me.lbl_p_dice_3)
        Me.Controls.Add(Me.pb_dice_3)
        Me.Controls.Add(Me.lbl_pb_dice_2)
        Me.Controls.Add(Me.pb_dice_2)
        Me.Controls.Add(Me.lbl_pb_dice_1)
        Me.Controls.Add(Me.lbl_dice_gif)
        Me.Controls.Add(Me.dice_gif)
        Me.Controls.Add(Me.pb_dice_1)
        Me.Controls.Add(Me.lbl_player_black)
        Me.Controls.Add(Me.player_black)
        Me.Controls.Add(Me.lbl_player_blue)
        Me.Controls.Add(Me.player_blue)
        Me.Controls.Add(Me.lbl_player_green)
        Me.Controls.Add(Me.player_green)
        Me.Controls.Add(Me.lbl_player_red)
        Me.Controls.Add(Me.player_red)
        Me.Controls.Add(Me.lbl_black)
        Me.Controls.Add(Me.pb_black)
        Me.Controls.Add(Me.lbl_blue)
        Me.Controls.Add(Me.pb_blue)
        Me.Controls.Add(Me.lbl_green)
        Me.Controls.Add(Me.pb_green)
        Me.Controls.Add(Me.lbl_red)
        Me.Controls.Add(Me.pb_red)
        Me.Controls.Add(Me.lbl_circel)
        Me.Controls.Add(Me.pb_circel)
        Me.Name = "graphics"
        Me.Text = "graphics"
        CType(Me.pb_circel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_red, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_green, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_blue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_black, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.player_red, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.player_green, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.player_blue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.player_black, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_dice_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dice_gif, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_dice_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_dice_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_dice_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_dice_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_dice_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.focus_kader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_handje, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_verboden_handje, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_english_flag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_us_flag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_sound_on, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_sound_off, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pb_circel As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_circel As System.Windows.Forms.Label
    Friend WithEvents pb_red As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_red As System.Windows.Forms.Label
    Friend WithEvents pb_green As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_green As System.Windows.Forms.Label
    Friend WithEvents pb_blue As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_blue As System.Windows.Forms.Label
    Friend WithEvents pb_black As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_black As System.Windows.Forms.Label
    Friend WithEvents player_red As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_player_red As System.Windows.Forms.Label
    Friend WithEvents player_green As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_player_green As System.Windows.Forms.Label
    Friend WithEvents player_blue As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_player_blue As System.Windows.Forms.Label
    Friend WithEvents player_black As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_player_black As System.Windows.Forms.Label
    Friend WithEvents pb_dice_1 As System.Windows.Forms.PictureBox
    Friend WithEvents dice_gif As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_dice_gif As System.Windows.Forms.Label
    Friend WithEvents lbl_pb_dice_1 As System.Windows.Forms.Label
    Friend WithEvents pb_dice_2 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_pb_dice_2 As System.Windows.Forms.Label
    Friend WithEvents pb_dice_3 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_p_dice_3 As System.Windows.Forms.Label
    Friend WithEvents lbl_pb_dice_4 As System.Windows.Forms.Label
    Friend WithEvents pb_dice_4 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_pb_dice_5 As System.Windows.Forms.Label
    Friend WithEvents pb_dice_5 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_pb_dice_6 As System.Windows.Forms.Label
    Friend WithEvents pb_dice_6 As System.Windows.Forms.PictureBox
    Friend WithEvents focus_kader As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_focus_kader As System.Windows.Forms.Label
    Friend WithEvents pb_handje As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_pb_handje As System.Windows.Forms.Label
    Friend WithEvents pb_verboden_handje As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_verboden_handje As System.Windows.Forms.Label
    Friend WithEvents pb_english_flag As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_english_flag As System.Windows.Forms.Label
    Friend WithEvents lbl_us_flag As System.Windows.Forms.Label
    Friend WithEvents pb_us_flag As System.Windows.Forms.PictureBox
    Friend WithEvents pb_sound_on As System.Windows.Forms.PictureBox
    Friend WithEvents pb_sound_off As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_sound_on As System.Windows.Forms.Label
    Friend WithEvents lbl_sound_off As System.Windows.Forms.Label
End Class
End Namespace
