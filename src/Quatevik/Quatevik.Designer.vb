Namespace Quatevik
Partial Class Quatevik
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Quatevik))
        Me.c0 = New System.Windows.Forms.PictureBox()
        Me.c1 = New System.Windows.Forms.PictureBox()
        Me.c2 = New System.Windows.Forms.PictureBox()
        Me.c6 = New System.Windows.Forms.PictureBox()
        Me.c4 = New System.Windows.Forms.PictureBox()
        Me.c5 = New System.Windows.Forms.PictureBox()
        Me.c3 = New System.Windows.Forms.PictureBox()
        Me.c9 = New System.Windows.Forms.PictureBox()
        Me.c8 = New System.Windows.Forms.PictureBox()
        Me.c7 = New System.Windows.Forms.PictureBox()
        Me.c10 = New System.Windows.Forms.PictureBox()
        Me.c11 = New System.Windows.Forms.PictureBox()
        Me.c12 = New System.Windows.Forms.PictureBox()
        Me.mr_quatevik = New System.Windows.Forms.PictureBox()
        Me.c15 = New System.Windows.Forms.PictureBox()
        Me.c14 = New System.Windows.Forms.PictureBox()
        Me.c13 = New System.Windows.Forms.PictureBox()
        Me.c16 = New System.Windows.Forms.PictureBox()
        Me.c19 = New System.Windows.Forms.PictureBox()
        Me.c18 = New System.Windows.Forms.PictureBox()
        Me.c17 = New System.Windows.Forms.PictureBox()
        Me.c20 = New System.Windows.Forms.PictureBox()
        Me.c21 = New System.Windows.Forms.PictureBox()
        Me.c22 = New System.Windows.Forms.PictureBox()
        Me.c25 = New System.Windows.Forms.PictureBox()
        Me.c24 = New System.Windows.Forms.PictureBox()
        Me.c23 = New System.Windows.Forms.PictureBox()
        Me.c26 = New System.Windows.Forms.PictureBox()
        Me.c30 = New System.Windows.Forms.PictureBox()
        Me.c27 = New System.Windows.Forms.PictureBox()
        Me.c28 = New System.Windows.Forms.PictureBox()
        Me.c29 = New System.Windows.Forms.PictureBox()
        Me.c31 = New System.Windows.Forms.PictureBox()
        Me.c32 = New System.Windows.Forms.PictureBox()
        Me.c36 = New System.Windows.Forms.PictureBox()
        Me.c33 = New System.Windows.Forms.PictureBox()
        Me.c34 = New System.Windows.Forms.PictureBox()
        Me.c35 = New System.Windows.Forms.PictureBox()
        Me.c39 = New System.Windows.Forms.PictureBox()
        Me.c37 = New System.Windows.Forms.PictureBox()
        Me.c38 = New System.Windows.Forms.PictureBox()
        Me.blue_base_1 = New System.Windows.Forms.PictureBox()
        Me.blue_base_0 = New System.Windows.Forms.PictureBox()
        Me.blue_base_3 = New System.Windows.Forms.PictureBox()
        Me.blue_base_2 = New System.Windows.Forms.PictureBox()
        Me.green_base_3 = New System.Windows.Forms.PictureBox()
        Me.green_base_2 = New System.Windows.Forms.PictureBox()
        Me.green_base_1 = New System.Windows.Forms.PictureBox()
        Me.green_base_0 = New System.Windows.Forms.PictureBox()
        Me.red_base_3 = New System.Windows.Forms.PictureBox()
        Me.red_base_2 = New System.Windows.Forms.PictureBox()
        Me.red_base_1 = New System.Windows.Forms.PictureBox()
        Me.red_base_0 = New System.Windows.Forms.PictureBox()
        Me.black_base_3 = New System.Windows.Forms.PictureBox()
        Me.black_base_2 = New System.Windows.Forms.PictureBox()
        Me.black_base_1 = New System.Windows.Forms.PictureBox()
        Me.black_base_0 = New System.Windows.Forms.PictureBox()
        Me.pcb_arrow_down = New System.Windows.Forms.PictureBox()
        Me.pcb_arrow_left = New System.Windows.Forms.PictureBox()
        Me.pcb_arrow_up = New System.Windows.Forms.PictureBox()
        Me.pcb_arrow_right = New System.Windows.Forms.PictureBox()
        Me.black_home_2 = New System.Windows.Forms.PictureBox()
        Me.black_home_1 = New System.Windows.Forms.PictureBox()
        Me.black_home_0 = New System.Windows.Forms.PictureBox()
        Me.black_home_3 = New System.Windows.Forms.PictureBox()
        Me.red_home_3 = New System.Windows.Forms.PictureBox()
        Me.red_home_0 = New System.Windows.Forms.PictureBox()
        Me.red_home_1 = New System.Windows.Forms.PictureBox()
        Me.red_home_2 = New System.Windows.Forms.PictureBox()
        Me.blue_home_0 = New System.Windows.Forms.PictureBox()
        Me.blue_home_2 = New System.Windows.Forms.PictureBox()
        Me.blue_home_1 = New System.Windows.Forms.PictureBox()
        Me.blue_home_3 = New System.Windows.Forms.PictureBox()
        Me.green_home_2 = New System.Windows.Forms.PictureBox()
        Me.green_home_1 = New System.Windows.Forms.PictureBox()
        Me.green_home_0 = New System.Windows.Forms.PictureBox()
        Me.green_home_3 = New System.Windows.Forms.PictureBox()
        Me.pb_menu = New System.Windows.Forms.PictureBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.pb_dice = New System.Windows.Forms.PictureBox()
        Me.btn_test = New System.Windows.Forms.Button()
        Me.btn_clear = New System.Windows.Forms.Button()
        Me.grp_dice = New System.Windows.Forms.GroupBox()
        Me.txt_dice_result = New System.Windows.Forms.TextBox()
        Me.txt_dice_instruction = New System.Windows.Forms.TextBox()
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.lst_history = New System.Windows.Forms.ListBox()
        Me.grp_speech = New System.Windows.Forms.GroupBox()
        Me.pb_speech = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_voice = New System.Windows.Forms.TextBox()
        Me.txt_language = New System.Windows.Forms.TextBox()
        Me.pb_flag = New System.Windows.Forms.PictureBox()
        Me.lbl_voice = New System.Windows.Forms.Label()
        Me.chk_speech = New System.Windows.Forms.CheckBox()
        Me.focuskader = New System.Windows.Forms.PictureBox()
        Me.Red0 = New System.Windows.Forms.PictureBox()
        Me.Red1 = New System.Windows.Forms.PictureBox()
        Me.Red2 = New System.Windows.Forms.PictureBox()
        Me.Red3 = New System.Windows.Forms.PictureBox()
        Me.Blue0 = New System.Windows.Forms.PictureBox()
        Me.Blue1 = New System.Windows.Forms.PictureBox()
        Me.Blue2 = New System.Windows.Forms.PictureBox()
        Me.Blue3 = New System.Windows.Forms.PictureBox()
        Me.Green0 = New System.Windows.Forms.PictureBox()
        Me.Green1 = New System.Windows.Forms.PictureBox()
        Me.Green2 = New System.Windows.Forms.PictureBox()
        Me.Green3 = New System.Windows.Forms.PictureBox()
        Me.Black0 = New System.Windows.Forms.PictureBox()
        Me.Black1 = New System.Windows.Forms.PictureBox()
        Me.Black2 = New System.Windows.Forms.PictureBox()
        Me.Black3 = New System.Windows.Forms.PictureBox()
        Me.lbl_actions = New System.Windows.Forms.Label()
        Me.lbl_help = New System.Windows.Forms.Label()
        Me.pb_bullet = New System.Windows.Forms.PictureBox()
        CType(Me.c0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mr_quatevik, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.blue_base_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.blue_base_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.blue_base_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.blue_base_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.green_base_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.green_base_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.green_base_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.green_base_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.red_base_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.red_base_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.red_base_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.red_base_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.black_base_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.black_base_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.black_base_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.black_base_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcb_arrow_down, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcb_arrow_left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcb_arrow_up, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcb_arrow_right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.black_home_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.black_home_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.black_home_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.black_home_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.red_home_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.red_home_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.red_home_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.red_home_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.blue_home_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.blue_home_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.blue_home_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.blue_home_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.green_home_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.green_home_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.green_home_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.green_home_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_menu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_dice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp_dice.SuspendLayout()
        Me.grp_speech.SuspendLayout()
        CType(Me.pb_speech, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_flag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.focuskader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Red0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Red1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Red2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Red3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Blue0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Blue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Blue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Blue3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Green0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Green1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Green2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Green3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Black0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Black1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Black2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Black3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_bullet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'c0
        Me.c0.Image = CType(resources.GetObject("c0.Image"), System.Drawing.Image)
        Me.c0.Location = New System.Drawing.Point(256, 38)
        Me.c0.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c0.Name = "c0"
        Me.c0.Size = New System.Drawing.Size(39, 39)
        Me.c0.TabIndex = 0
        Me.c0.TabStop = False
        Me.c0.Tag = "c0"
        'c1
        Me.c1.Image = CType(resources.GetObject("c1.Image"), System.Drawing.Image)
        Me.c1.Location = New System.Drawing.Point(316, 38)
        Me.c1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c1.Name = "c1"
        Me.c1.Size = New System.Drawing.Size(39, 39)
        Me.c1.TabIndex = 1
        Me.c1.TabStop = False
        Me.c1.Tag = "c1"
        'c2
        Me.c2.Image = CType(resources.GetObject("c2.Image"), System.Drawing.Image)
        Me.c2.Location = New System.Drawing.Point(374, 38)
        Me.c2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c2.Name = "c2"
        Me.c2.Size = New System.Drawing.Size(39, 39)
        Me.c2.TabIndex = 2
        Me.c2.TabStop = False
        Me.c2.Tag = "c2"
        'c6
        Me.c6.Image = CType(resources.GetObject("c6.Image"), System.Drawing.Image)
        Me.c6.Location = New System.Drawing.Point(374, 269)
        Me.c6.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c6.Name = "c6"
        Me.c6.Size = New System.Drawing.Size(39, 39)
        Me.c6.TabIndex = 3
        Me.c6.TabStop = False
        Me.c6.Tag = "c6"
        'c4
        Me.c4.Image = CType(resources.GetObject("c4.Image"), System.Drawing.Image)
        Me.c4.Location = New System.Drawing.Point(374, 152)
        Me.c4.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c4.Name = "c4"
        Me.c4.Size = New System.Drawing.Size(39, 39)
        Me.c4.TabIndex = 4
        Me.c4.TabStop = False
        Me.c4.Tag = "c4"
        'c5
        Me.c5.Image = CType(resources.GetObject("c5.Image"), System.Drawing.Image)
        Me.c5.Location = New System.Drawing.Point(374, 209)
        Me.c5.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c5.Name = "c5"
        Me.c5.Size = New System.Drawing.Size(39, 39)
        Me.c5.TabIndex = 5
        Me.c5.TabStop = False
        Me.c5.Tag = "c5"
        'c3
        Me.c3.Image = CType(resources.GetObject("c3.Image"), System.Drawing.Image)
        Me.c3.Location = New System.Drawing.Point(374, 95)
        Me.c3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c3.Name = "c3"
        Me.c3.Size = New System.Drawing.Size(39, 39)
        Me.c3.TabIndex = 6
        Me.c3.TabStop = False
        Me.c3.Tag = "c3"
        'c9
        Me.c9.Image = CType(resources.GetObject("c9.Image"), System.Drawing.Image)
        Me.c9.Location = New System.Drawing.Point(546, 269)
        Me.c9.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c9.Name = "c9"
        Me.c9.Size = New System.Drawing.Size(39, 39)
        Me.c9.TabIndex = 7
        Me.c9.TabStop = False
        Me.c9.Tag = "c9"
        'c8
        Me.c8.Image = CType(resources.GetObject("c8.Image"), System.Drawing.Image)
        Me.c8.Location = New System.Drawing.Point(488, 269)
        Me.c8.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c8.Name = "c8"
        Me.c8.Size = New System.Drawing.Size(39, 39)
        Me.c8.TabIndex = 8
        Me.c8.TabStop = False
        Me.c8.Tag = "c8"
        'c7
        Me.c7.Image = CType(resources.GetObject("c7.Image"), System.Drawing.Image)
        Me.c7.Location = New System.Drawing.Point(432, 269)
        Me.c7.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c7.Name = "c7"
        Me.c7.Size = New System.Drawing.Size(39, 39)
        Me.c7.TabIndex = 9
        Me.c7.TabStop = False
        Me.c7.Tag = "c7"
        'c10
        Me.c10.Image = CType(resources.GetObject("c10.Image"), System.Drawing.Image)
        Me.c10.Location = New System.Drawing.Point(605, 269)
        Me.c10.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c10.Name = "c10"
        Me.c10.Size = New System.Drawing.Size(39, 39)
        Me.c10.TabIndex = 10
        Me.c10.TabStop = False
        Me.c10.Tag = "c10"
        'c11
        Me.c11.Image = CType(resources.GetObject("c11.Image"), System.Drawing.Image)
        Me.c11.Location = New System.Drawing.Point(605, 325)
        Me.c11.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c11.Name = "c11"
        Me.c11.Size = New System.Drawing.Size(39, 39)
        Me.c11.TabIndex = 11
        Me.c11.TabStop = False
        Me.c11.Tag = "c11"
        'c12
        Me.c12.Image = CType(resources.GetObject("c12.Image"), System.Drawing.Image)
        Me.c12.Location = New System.Drawing.Point(605, 381)
        Me.c12.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c12.Name = "c12"
        Me.c12.Size = New System.Drawing.Size(39, 39)
        Me.c12.TabIndex = 12
        Me.c12.TabStop = False
        Me.c12.Tag = "c12"
        'mr_quatevik
        Me.mr_quatevik.Image = CType(resources.GetObject("mr_quatevik.Image"), System.Drawing.Image)
        Me.mr_quatevik.Location = New System.Drawing.Point(714, 48)
        Me.mr_quatevik.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.mr_quatevik.Name = "mr_quatevik"
        Me.mr_quatevik.Size = New System.Drawing.Size(184, 198)
        Me.mr_quatevik.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.mr_quatevik.TabIndex = 13
        Me.mr_quatevik.TabStop = False
        'c15
        Me.c15.Image = CType(resources.GetObject("c15.Image"), System.Drawing.Image)
        Me.c15.Location = New System.Drawing.Point(434, 381)
        Me.c15.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c15.Name = "c15"
        Me.c15.Size = New System.Drawing.Size(39, 39)
        Me.c15.TabIndex = 14
        Me.c15.TabStop = False
        Me.c15.Tag = "c15"
        'c14
        Me.c14.Image = CType(resources.GetObject("c14.Image"), System.Drawing.Image)
        Me.c14.Location = New System.Drawing.Point(491, 381)
        Me.c14.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c14.Name = "c14"
        Me.c14.Size = New System.Drawing.Size(39, 39)
        Me.c14.TabIndex = 15
        Me.c14.TabStop = False
        Me.c14.Tag = "c14"
        'c13
        Me.c13.Image = CType(resources.GetObject("c13.Image"), System.Drawing.Image)
        Me.c13.Location = New System.Drawing.Point(548, 381)
        Me.c13.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c13.Name = "c13"
        Me.c13.Size = New System.Drawing.Size(39, 39)
        Me.c13.TabIndex = 16
        Me.c13.TabStop = False
        Me.c13.Tag = "c13"
        'c16
        Me.c16.Image = CType(resources.GetObject("c16.Image"), System.Drawing.Image)
        Me.c16.Location = New System.Drawing.Point(376, 381)
        Me.c16.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c16.Name = "c16"
        Me.c16.Size = New System.Drawing.Size(39, 39)
        Me.c16.TabIndex = 17
        Me.c16.TabStop = False
        Me.c16.Tag = "c16"
        'c19
        Me.c19.Image = CType(resources.GetObject("c19.Image"), System.Drawing.Image)
        Me.c19.Location = New System.Drawing.Point(376, 553)
        Me.c19.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c19.Name = "c19"
        Me.c19.Size = New System.Drawing.Size(39, 39)
        Me.c19.TabIndex = 18
        Me.c19.TabStop = False
        Me.c19.Tag = "c19"
        'c18
        Me.c18.Image = CType(resources.GetObject("c18.Image"), System.Drawing.Image)
        Me.c18.Location = New System.Drawing.Point(376, 495)
        Me.c18.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c18.Name = "c18"
        Me.c18.Size = New System.Drawing.Size(39, 39)
        Me.c18.TabIndex = 19
        Me.c18.TabStop = False
        Me.c18.Tag = "c18"
        'c17
        Me.c17.Image = CType(resources.GetObject("c17.Image"), System.Drawing.Image)
        Me.c17.Location = New System.Drawing.Point(374, 428)
        Me.c17.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c17.Name = "c17"
        Me.c17.Size = New System.Drawing.Size(39, 39)
        Me.c17.TabIndex = 20
        Me.c17.TabStop = False
        Me.c17.Tag = "c17"
        'c20
        Me.c20.Image = CType(resources.GetObject("c20.Image"), System.Drawing.Image)
        Me.c20.Location = New System.Drawing.Point(374, 610)
        Me.c20.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c20.Name = "c20"
        Me.c20.Size = New System.Drawing.Size(39, 39)
        Me.c20.TabIndex = 21
        Me.c20.TabStop = False
        Me.c20.Tag = "c20"
        'c21
        Me.c21.Image = CType(resources.GetObject("c21.Image"), System.Drawing.Image)
        Me.c21.Location = New System.Drawing.Point(317, 610)
        Me.c21.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c21.Name = "c21"
        Me.c21.Size = New System.Drawing.Size(39, 39)
        Me.c21.TabIndex = 22
        Me.c21.TabStop = False
        Me.c21.Tag = "c21"
        'c22
        Me.c22.Image = CType(resources.GetObject("c22.Image"), System.Drawing.Image)
        Me.c22.Location = New System.Drawing.Point(256, 610)
        Me.c22.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c22.Name = "c22"
        Me.c22.Size = New System.Drawing.Size(39, 39)
        Me.c22.TabIndex = 23
        Me.c22.TabStop = False
        Me.c22.Tag = "c22"
        'c25
        Me.c25.Image = CType(resources.GetObject("c25.Image"), System.Drawing.Image)
        Me.c25.Location = New System.Drawing.Point(256, 439)
        Me.c25.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c25.Name = "c25"
        Me.c25.Size = New System.Drawing.Size(39, 39)
        Me.c25.TabIndex = 24
        Me.c25.TabStop = False
        Me.c25.Tag = "c25"
        'c24
        Me.c24.Image = CType(resources.GetObject("c24.Image"), System.Drawing.Image)
        Me.c24.Location = New System.Drawing.Point(256, 495)
        Me.c24.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c24.Name = "c24"
        Me.c24.Size = New System.Drawing.Size(39, 39)
        Me.c24.TabIndex = 25
        Me.c24.TabStop = False
        Me.c24.Tag = "c24"
        'c23
        Me.c23.Image = CType(resources.GetObject("c23.Image"), System.Drawing.Image)
        Me.c23.Location = New System.Drawing.Point(256, 553)
        Me.c23.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c23.Name = "c23"
        Me.c23.Size = New System.Drawing.Size(39, 39)
        Me.c23.TabIndex = 26
        Me.c23.TabStop = False
        Me.c23.Tag = "c23"
        'c26
        Me.c26.Image = CType(resources.GetObject("c26.Image"), System.Drawing.Image)
        Me.c26.Location = New System.Drawing.Point(256, 383)
        Me.c26.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c26.Name = "c26"
        Me.c26.Size = New System.Drawing.Size(39, 39)
        Me.c26.TabIndex = 27
        Me.c26.TabStop = False
        Me.c26.Tag = "c26"
        'c30
        Me.c30.Image = CType(resources.GetObject("c30.Image"), System.Drawing.Image)
        Me.c30.Location = New System.Drawing.Point(26, 381)
        Me.c30.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c30.Name = "c30"
        Me.c30.Size = New System.Drawing.Size(39, 39)
        Me.c30.TabIndex = 31
        Me.c30.TabStop = False
        Me.c30.Tag = "c30"
        'c27
        Me.c27.Image = CType(resources.GetObject("c27.Image"), System.Drawing.Image)
        Me.c27.Location = New System.Drawing.Point(199, 381)
        Me.c27.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c27.Name = "c27"
        Me.c27.Size = New System.Drawing.Size(39, 39)
        Me.c27.TabIndex = 30
        Me.c27.TabStop = False
        Me.c27.Tag = "c27"
        'c28
        Me.c28.Image = CType(resources.GetObject("c28.Image"), System.Drawing.Image)
        Me.c28.Location = New System.Drawing.Point(142, 381)
        Me.c28.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c28.Name = "c28"
        Me.c28.Size = New System.Drawing.Size(39, 39)
        Me.c28.TabIndex = 29
        Me.c28.TabStop = False
        Me.c28.Tag = "c28"
        'c29
        Me.c29.Image = CType(resources.GetObject("c29.Image"), System.Drawing.Image)
        Me.c29.Location = New System.Drawing.Point(85, 381)
        Me.c29.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c29.Name = "c29"
        Me.c29.Size = New System.Drawing.Size(39, 39)
        Me.c29.TabIndex = 28
        Me.c29.TabStop = False
        Me.c29.Tag = "c29"
        'c31
        Me.c31.Image = CType(resources.GetObject("c31.Image"), System.Drawing.Image)
        Me.c31.Location = New System.Drawing.Point(26, 325)
        Me.c31.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c31.Name = "c31"
        Me.c31.Size = New System.Drawing.Size(39, 39)
        Me.c31.TabIndex = 33
        Me.c31.TabStop = False
        Me.c31.Tag = "c31"
        'c32
        Me.c32.Image = CType(resources.GetObject("c32.Image"), System.Drawing.Image)
        Me.c32.Location = New System.Drawing.Point(26, 269)
        Me.c32.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c32.Name = "c32"
        Me.c32.Size = New System.Drawing.Size(39, 39)
        Me.c32.TabIndex = 32
        Me.c32.TabStop = False
        Me.c32.Tag = "c32"
        'c36
        Me.c36.Image = CType(resources.GetObject("c36.Image"), System.Drawing.Image)
        Me.c36.Location = New System.Drawing.Point(256, 269)
        Me.c36.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c36.Name = "c36"
        Me.c36.Size = New System.Drawing.Size(39, 39)
        Me.c36.TabIndex = 37
        Me.c36.TabStop = False
        Me.c36.Tag = "c36"
        'c33
        Me.c33.Image = CType(resources.GetObject("c33.Image"), System.Drawing.Image)
        Me.c33.Location = New System.Drawing.Point(83, 269)
        Me.c33.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c33.Name = "c33"
        Me.c33.Size = New System.Drawing.Size(39, 39)
        Me.c33.TabIndex = 36
        Me.c33.TabStop = False
        Me.c33.Tag = "c33"
        'c34
        Me.c34.Image = CType(resources.GetObject("c34.Image"), System.Drawing.Image)
        Me.c34.Location = New System.Drawing.Point(140, 269)
        Me.c34.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c34.Name = "c34"
        Me.c34.Size = New System.Drawing.Size(39, 39)
        Me.c34.TabIndex = 35
        Me.c34.TabStop = False
        Me.c34.Tag = "c34"
        'c35
        Me.c35.Image = CType(resources.GetObject("c35.Image"), System.Drawing.Image)
        Me.c35.Location = New System.Drawing.Point(197, 269)
        Me.c35.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c35.Name = "c35"
        Me.c35.Size = New System.Drawing.Size(39, 39)
        Me.c35.TabIndex = 34
        Me.c35.TabStop = False
        Me.c35.Tag = "c35"
        'c39
        Me.c39.Image = CType(resources.GetObject("c39.Image"), System.Drawing.Image)
        Me.c39.Location = New System.Drawing.Point(256, 95)
        Me.c39.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c39.Name = "c39"
        Me.c39.Size = New System.Drawing.Size(39, 39)
        Me.c39.TabIndex = 40
        Me.c39.TabStop = False
        Me.c39.Tag = "c39"
        'c37
        Me.c37.Image = CType(resources.GetObject("c37.Image"), System.Drawing.Image)
        Me.c37.Location = New System.Drawing.Point(256, 209)
        Me.c37.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c37.Name = "c37"
        Me.c37.Size = New System.Drawing.Size(39, 39)
        Me.c37.TabIndex = 39
        Me.c37.TabStop = False
        Me.c37.Tag = "c37"
        'c38
        Me.c38.Image = CType(resources.GetObject("c38.Image"), System.Drawing.Image)
        Me.c38.Location = New System.Drawing.Point(256, 152)
        Me.c38.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.c38.Name = "c38"
        Me.c38.Size = New System.Drawing.Size(39, 39)
        Me.c38.TabIndex = 38
        Me.c38.TabStop = False
        Me.c38.Tag = "c38"
        'blue_base_1
        Me.blue_base_1.Image = CType(resources.GetObject("blue_base_1.Image"), System.Drawing.Image)
        Me.blue_base_1.Location = New System.Drawing.Point(605, 38)
        Me.blue_base_1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.blue_base_1.Name = "blue_base_1"
        Me.blue_base_1.Size = New System.Drawing.Size(39, 39)
        Me.blue_base_1.TabIndex = 42
        Me.blue_base_1.TabStop = False
        Me.blue_base_1.Tag = "blue_base_1"
        'blue_base_0
        Me.blue_base_0.Image = CType(resources.GetObject("blue_base_0.Image"), System.Drawing.Image)
        Me.blue_base_0.Location = New System.Drawing.Point(546, 38)
        Me.blue_base_0.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.blue_base_0.Name = "blue_base_0"
        Me.blue_base_0.Size = New System.Drawing.Size(39, 39)
        Me.blue_base_0.TabIndex = 41
        Me.blue_base_0.TabStop = False
        Me.blue_base_0.Tag = "blue_base_0"
        'blue_base_3
        Me.blue_base_3.Image = CType(resources.GetObject("blue_base_3.Image"), System.Drawing.Image)
        Me.blue_base_3.Location = New System.Drawing.Point(605, 95)
        Me.blue_base_3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.blue_base_3.Name = "blue_base_3"
        Me.blue_base_3.Size = New System.Drawing.Size(39, 39)
        Me.blue_base_3.TabIndex = 44
        Me.blue_base_3.TabStop = False
        Me.blue_base_3.Tag = "blue_base_3"
        'blue_base_2
        Me.blue_base_2.Image = CType(resources.GetObject("blue_base_2.Image"), System.Drawing.Image)
        Me.blue_base_2.Location = New System.Drawing.Point(546, 95)
        Me.blue_base_2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.blue_base_2.Name = "blue_base_2"
        Me.blue_base_2.Size = New System.Drawing.Size(39, 39)
        Me.blue_base_2.TabIndex = 43
        Me.blue_base_2.TabStop = False
        Me.blue_base_2.Tag = "blue_base_2"
        'green_base_3
        Me.green_base_3.Image = CType(resources.GetObject("green_base_3.Image"), System.Drawing.Image)
        Me.green_base_3.Location = New System.Drawing.Point(605, 610)
        Me.green_base_3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.green_base_3.Name = "green_base_3"
        Me.green_base_3.Size = New System.Drawing.Size(39, 39)
        Me.green_base_3.TabIndex = 48
        Me.green_base_3.TabStop = False
        Me.green_base_3.Tag = "green_base_3"
        'green_base_2
        Me.green_base_2.Image = CType(resources.GetObject("green_base_2.Image"), System.Drawing.Image)
        Me.green_base_2.Location = New System.Drawing.Point(546, 610)
        Me.green_base_2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.green_base_2.Name = "green_base_2"
        Me.green_base_2.Size = New System.Drawing.Size(39, 39)
        Me.green_base_2.TabIndex = 47
        Me.green_base_2.TabStop = False
        Me.green_base_2.Tag = "green_base_2"
        'green_base_1
        Me.green_base_1.Image = CType(resources.GetObject("green_base_1.Image"), System.Drawing.Image)
        Me.green_base_1.Location = New System.Drawing.Point(605, 553)
        Me.green_base_1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.green_base_1.Name = "green_base_1"
        Me.green_base_1.Size = New System.Drawing.Size(39, 39)
        Me.green_base_1.TabIndex = 46
        Me.green_base_1.TabStop = False
        Me.green_base_1.Tag = "green_base_1"
        'green_base_0
        Me.green_base_0.Image = CType(resources.GetObject("green_base_0.Image"), System.Drawing.Image)
        Me.green_base_0.Location = New System.Drawing.Point(546, 553)
        Me.green_base_0.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.green_base_0.Name = "green_base_0"
        Me.green_base_0.Size = New System.Drawing.Size(39, 39)
        Me.green_base_0.TabIndex = 45
        Me.green_base_0.TabStop = False
        Me.green_base_0.Tag = "green_base_0"
        'red_base_3
        Me.red_base_3.Image = CType(resources.GetObject("red_base_3.Image"), System.Drawing.Image)
        Me.red_base_3.Location = New System.Drawing.Point(86, 95)
        Me.red_base_3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.red_base_3.Name = "red_base_3"
        Me.red_base_3.Size = New System.Drawing.Size(39, 39)
        Me.red_base_3.TabIndex = 52
        Me.red_base_3.TabStop = False
        Me.red_base_3.Tag = "red_base_3"
        'red_base_2
        Me.red_base_2.Image = CType(resources.GetObject("red_base_2.Image"), System.Drawing.Image)
        Me.red_base_2.Location = New System.Drawing.Point(26, 95)
        Me.red_base_2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.red_base_2.Name = "red_base_2"
        Me.red_base_2.Size = New System.Drawing.Size(39, 39)
        Me.red_base_2.TabIndex = 51
        Me.red_base_2.TabStop = False
        Me.red_base_2.Tag = "red_base_2"
        'red_base_1
        Me.red_base_1.Image = CType(resources.GetObject("red_base_1.Image"), System.Drawing.Image)
        Me.red_base_1.Location = New System.Drawing.Point(85, 38)
        Me.red_base_1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.red_base_1.Name = "red_base_1"
        Me.red_base_1.Size = New System.Drawing.Size(39, 39)
        Me.red_base_1.TabIndex = 50
        Me.red_base_1.TabStop = False
        Me.red_base_1.Tag = "red_base_1"
        'red_base_0
        Me.red_base_0.Image = CType(resources.GetObject("red_base_0.Image"), System.Drawing.Image)
        Me.red_base_0.Location = New System.Drawing.Point(26, 38)
        Me.red_base_0.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.red_base_0.Name = "red_base_0"
        Me.red_base_0.Size = New System.Drawing.Size(39, 39)
        Me.red_base_0.TabIndex = 49
        Me.red_base_0.TabStop = False
        Me.red_base_0.Tag = "red_base_0"
        'black_base_3
        Me.black_base_3.Image = CType(resources.GetObject("black_base_3.Image"), System.Drawing.Image)
        Me.black_base_3.Location = New System.Drawing.Point(86, 610)
        Me.black_base_3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.black_base_3.Name = "black_base_3"
        Me.black_base_3.Size = New System.Drawing.Size(39, 39)
        Me.black_base_3.TabIndex = 56
        Me.black_base_3.TabStop = False
        Me.black_base_3.Tag = "black_base_3"
        'black_base_2
        Me.black_base_2.Image = CType(resources.GetObject("black_base_2.Image"), System.Drawing.Image)
        Me.black_base_2.Location = New System.Drawing.Point(26, 610)
        Me.black_base_2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.black_base_2.Name = "black_base_2"
        Me.black_base_2.Size = New System.Drawing.Size(39, 39)
        Me.black_base_2.TabIndex = 55
        Me.black_base_2.TabStop = False
        Me.black_base_2.Tag = "black_base_2"
        'black_base_1
        Me.black_base_1.Image = CType(resources.GetObject("black_base_1.Image"), System.Drawing.Image)
        Me.black_base_1.Location = New System.Drawing.Point(86, 553)
        Me.black_base_1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.black_base_1.Name = "black_base_1"
        Me.black_base_1.Size = New System.Drawing.Size(39, 39)
        Me.black_base_1.TabIndex = 54
        Me.black_base_1.TabStop = False
        Me.black_base_1.Tag = "black_base_1"
        'black_base_0
        Me.black_base_0.Image = CType(resources.GetObject("black_base_0.Image"), System.Drawing.Image)
        Me.black_base_0.Location = New System.Drawing.Point(26, 553)
        Me.black_base_0.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.black_base_0.Name = "black_base_0"
        Me.black_base_0.Size = New System.Drawing.Size(39, 39)
        Me.black_base_0.TabIndex = 53
        Me.black_base_0.TabStop = False
        Me.black_base_0.Tag = "black_base_0"
        'pcb_arrow_down
        Me.pcb_arrow_down.Image = CType(resources.GetObject("pcb_arrow_down.Image"), System.Drawing.Image)
        Me.pcb_arrow_down.Location = New System.Drawing.Point(434, 38)
        Me.pcb_arrow_down.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.pcb_arrow_down.Name = "pcb_arrow_down"
        Me.pcb_arrow_down.Size = New System.Drawing.Size(23, 53)
        Me.pcb_arrow_down.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pcb_arrow_down.TabIndex = 57
        Me.pcb_arrow_down.TabStop = False
        'pcb_arrow_left
        Me.pcb_arrow_left.Image = CType(resources.GetObject("pcb_arrow_left.Image"), System.Drawing.Image)
        Me.pcb_arrow_left.Location = New System.Drawing.Point(590, 439)
        Me.pcb_arrow_left.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.pcb_arrow_left.Name = "pcb_arrow_left"
        Me.pcb_arrow_left.Size = New System.Drawing.Size(53, 23)
        Me.pcb_arrow_left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pcb_arrow_left.TabIndex = 58
        Me.pcb_arrow_left.TabStop = False
        'pcb_arrow_up
        Me.pcb_arrow_up.Image = CType(resources.GetObject("pcb_arrow_up.Image"), System.Drawing.Image)
        Me.pcb_arrow_up.Location = New System.Drawing.Point(215, 597)
        Me.pcb_arrow_up.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.pcb_arrow_up.Name = "pcb_arrow_up"
        Me.pcb_arrow_up.Size = New System.Drawing.Size(23, 53)
        Me.pcb_arrow_up.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pcb_arrow_up.TabIndex = 59
        Me.pcb_arrow_up.TabStop = False
        'pcb_arrow_right
        Me.pcb_arrow_right.Image = CType(resources.GetObject("pcb_arrow_right.Image"), System.Drawing.Image)
        Me.pcb_arrow_right.Location = New System.Drawing.Point(26, 225)
        Me.pcb_arrow_right.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.pcb_arrow_right.Name = "pcb_arrow_right"
        Me.pcb_arrow_right.Size = New System.Drawing.Size(53, 23)
        Me.pcb_arrow_right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pcb_arrow_right.TabIndex = 60
        Me.pcb_arrow_right.TabStop = False
        'black_home_2
        Me.black_home_2.Image = CType(resources.GetObject("black_home_2.Image"), System.Drawing.Image)
        Me.black_home_2.Location = New System.Drawing.Point(317, 439)
        Me.black_home_2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.black_home_2.Name = "black_home_2"
        Me.black_home_2.Size = New System.Drawing.Size(39, 39)
        Me.black_home_2.TabIndex = 64
        Me.black_home_2.TabStop = False
        Me.black_home_2.Tag = "black_home_2"
        'black_home_1
        Me.black_home_1.Image = CType(resources.GetObject("black_home_1.Image"), System.Drawing.Image)
        Me.black_home_1.Location = New System.Drawing.Point(317, 495)
        Me.black_home_1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.black_home_1.Name = "black_home_1"
        Me.black_home_1.Size = New System.Drawing.Size(39, 39)
        Me.black_home_1.TabIndex = 63
        Me.black_home_1.TabStop = False
        Me.black_home_1.Tag = "black_home_1"
        'black_home_0
        Me.black_home_0.Image = CType(resources.GetObject("black_home_0.Image"), System.Drawing.Image)
        Me.black_home_0.Location = New System.Drawing.Point(317, 553)
        Me.black_home_0.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.black_home_0.Name = "black_home_0"
        Me.black_home_0.Size = New System.Drawing.Size(39, 39)
        Me.black_home_0.TabIndex = 62
        Me.black_home_0.TabStop = False
        Me.black_home_0.Tag = "black_home_0"
        'black_home_3
        Me.black_home_3.Image = CType(resources.GetObject("black_home_3.Image"), System.Drawing.Image)
        Me.black_home_3.Location = New System.Drawing.Point(317, 381)
        Me.black_home_3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.black_home_3.Name = "black_home_3"
        Me.black_home_3.Size = New System.Drawing.Size(39, 39)
        Me.black_home_3.TabIndex = 61
        Me.black_home_3.TabStop = False
        Me.black_home_3.Tag = "black_home_3"
        'red_home_3
        Me.red_home_3.Image = CType(resources.GetObject("red_home_3.Image"), System.Drawing.Image)
        Me.red_home_3.Location = New System.Drawing.Point(256, 325)
        Me.red_home_3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.red_home_3.Name = "red_home_3"
        Me.red_home_3.Size = New System.Drawing.Size(39, 39)
        Me.red_home_3.TabIndex = 68
        Me.red_home_3.TabStop = False
        Me.red_home_3.Tag = "red_home_3"
        'red_home_0
        Me.red_home_0.Image = CType(resources.GetObject("red_home_0.Image"), System.Drawing.Image)
        Me.red_home_0.Location = New System.Drawing.Point(83, 325)
        Me.red_home_0.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.red_home_0.Name = "red_home_0"
        Me.red_home_0.Size = New System.Drawing.Size(39, 39)
        Me.red_home_0.TabIndex = 67
        Me.red_home_0.TabStop = False
        Me.red_home_0.Tag = "red_home_0"
        'red_home_1
        Me.red_home_1.Image = CType(resources.GetObject("red_home_1.Image"), System.Drawing.Image)
        Me.red_home_1.Location = New System.Drawing.Point(140, 325)
        Me.red_home_1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.red_home_1.Name = "red_home_1"
        Me.red_home_1.Size = New System.Drawing.Size(39, 39)
        Me.red_home_1.TabIndex = 66
        Me.red_home_1.TabStop = False
        Me.red_home_1.Tag = "red_home_1"
        'red_home_2
        Me.red_home_2.Image = CType(resources.GetObject("red_home_2.Image"), System.Drawing.Image)
        Me.red_home_2.Location = New System.Drawing.Point(197, 325)
        Me.red_home_2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.red_home_2.Name = "red_home_2"
        Me.red_home_2.Size = New System.Drawing.Size(39, 39)
        Me.red_home_2.TabIndex = 65
        Me.red_home_2.TabStop = False
        Me.red_home_2.Tag = "red_home_2"
        'blue_home_0
        Me.blue_home_0.Image = CType(resources.GetObject("blue_home_0.Image"), System.Drawing.Image)
        Me.blue_home_0.Location = New System.Drawing.Point(317, 95)
        Me.blue_home_0.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.blue_home_0.Name = "blue_home_0"
        Me.blue_home_0.Size = New System.Drawing.Size(39, 39)
        Me.blue_home_0.TabIndex = 72
        Me.blue_home_0.TabStop = False
        Me.blue_home_0.Tag = "blue_home_0"
        'blue_home_2
        Me.blue_home_2.Image = CType(resources.GetObject("blue_home_2.Image"), System.Drawing.Image)
        Me.blue_home_2.Location = New System.Drawing.Point(317, 209)
        Me.blue_home_2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.blue_home_2.Name = "blue_home_2"
        Me.blue_home_2.Size = New System.Drawing.Size(39, 39)
        Me.blue_home_2.TabIndex = 71
        Me.blue_home_2.TabStop = False
        Me.blue_home_2.Tag = "blue_home_2"
        'blue_home_1
        Me.blue_home_1.Image = CType(resources.GetObject("blue_home_1.Image"), System.Drawing.Image)
        Me.blue_home_1.Location = New System.Drawing.Point(317, 152)
        Me.blue_home_1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.blue_home_1.Name = "blue_home_1"
        Me.blue_home_1.Size = New System.Drawing.Size(39, 39)
        Me.blue_home_1.TabIndex = 70
        Me.blue_home_1.TabStop = False
        Me.blue_home_1.Tag = "blue_home_1"
        'blue_home_3
        Me.blue_home_3.Image = CType(resources.GetObject("blue_home_3.Image"), System.Drawing.Image)
        Me.blue_home_3.Location = New System.Drawing.Point(317, 269)
        Me.blue_home_3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.blue_home_3.Name = "blue_home_3"
        Me.blue_home_3.Size = New System.Drawing.Size(39, 39)
        Me.blue_home_3.TabIndex = 69
        Me.blue_home_3.TabStop = False
        Me.blue_home_3.Tag = "blue_home_3"
        'green_home_2
        Me.green_home_2.Image = CType(resources.GetObject("green_home_2.Image"), System.Drawing.Image)
        Me.green_home_2.Location = New System.Drawing.Point(434, 325)
        Me.green_home_2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.green_home_2.Name = "green_home_2"
        Me.green_home_2.Size = New System.Drawing.Size(39, 39)
        Me.green_home_2.TabIndex = 76
        Me.green_home_2.TabStop = False
        Me.green_home_2.Tag = "green_home_2"
        'green_home_1
        Me.green_home_1.Image = CType(resources.GetObject("green_home_1.Image"), System.Drawing.Image)
        Me.green_home_1.Location = New System.Drawing.Point(491, 325)
        Me.green_home_1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.green_home_1.Name = "green_home_1"
        Me.green_home_1.Size = New System.Drawing.Size(39, 39)
        Me.green_home_1.TabIndex = 75
        Me.green_home_1.TabStop = False
        Me.green_home_1.Tag = "green_home_1"
        'green_home_0
        Me.green_home_0.Image = CType(resources.GetObject("green_home_0.Image"), System.Drawing.Image)
        Me.green_home_0.Location = New System.Drawing.Point(548, 325)
        Me.green_home_0.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.green_home_0.Name = "green_home_0"
        Me.green_home_0.Size = New System.Drawing.Size(39, 39)
        Me.green_home_0.TabIndex = 74
        Me.green_home_0.TabStop = False
        Me.green_home_0.Tag = "green_home_0"
        'green_home_3
        Me.green_home_3.Image = CType(resources.GetObject("green_home_3.Image"), System.Drawing.Image)
        Me.green_home_3.Location = New System.Drawing.Point(377, 325)
        Me.green_home_3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.green_home_3.Name = "green_home_3"
        Me.green_home_3.Size = New System.Drawing.Size(39, 39)
        Me.green_home_3.TabIndex = 73
        Me.green_home_3.TabStop = False
        Me.green_home_3.Tag = "green_home_3"
        'pb_menu
        Me.pb_menu.Image = CType(resources.GetObject("pb_menu.Image"), System.Drawing.Image)
        Me.pb_menu.Location = New System.Drawing.Point(714, 10)
        Me.pb_menu.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.pb_menu.Name = "pb_menu"
        Me.pb_menu.Size = New System.Drawing.Size(137, 32)
        Me.pb_menu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb_menu.TabIndex = 80
        Me.pb_menu.TabStop = False
        Me.ToolTip.SetToolTip(Me.pb_menu, "Mouse Click opens the Main Menu")
        'pb_dice
        Me.pb_dice.Image = CType(resources.GetObject("pb_dice.Image"), System.Drawing.Image)
        Me.pb_dice.Location = New System.Drawing.Point(94, 45)
        Me.pb_dice.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.pb_dice.Name = "pb_dice"
        Me.pb_dice.Size = New System.Drawing.Size(50, 50)
        Me.pb_dice.TabIndex = 81
        Me.pb_dice.TabStop = False
        Me.ToolTip.SetToolTip(Me.pb_dice, "Click to throw Dice")
        'btn_test
        Me.btn_test.Location = New System.Drawing.Point(204, 10)
        Me.btn_test.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btn_test.Name = "btn_test"
        Me.btn_test.Size = New System.Drawing.Size(38, 22)
        Me.btn_test.TabIndex = 101
        Me.btn_test.Text = "Test"
        Me.ToolTip.SetToolTip(Me.btn_test, "Test the voice")
        Me.btn_test.UseVisualStyleBackColor = True
        'btn_clear
        Me.btn_clear.Location = New System.Drawing.Point(899, 260)
        Me.btn_clear.Name = "btn_clear"
        Me.btn_clear.Size = New System.Drawing.Size(24, 9)
        Me.btn_clear.TabIndex = 109
        Me.ToolTip.SetToolTip(Me.btn_clear, "Clear last action list")
        Me.btn_clear.UseVisualStyleBackColor = True
        'grp_dice
        Me.grp_dice.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.grp_dice.Controls.Add(Me.txt_dice_result)
        Me.grp_dice.Controls.Add(Me.txt_dice_instruction)
        Me.grp_dice.Controls.Add(Me.pb_dice)
        Me.grp_dice.Location = New System.Drawing.Point(678, 531)
        Me.grp_dice.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grp_dice.Name = "grp_dice"
        Me.grp_dice.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grp_dice.Size = New System.Drawing.Size(249, 129)
        Me.grp_dice.TabIndex = 83
        Me.grp_dice.TabStop = False
        Me.grp_dice.Text = "Dice Area:"
        'txt_dice_result
        Me.txt_dice_result.Location = New System.Drawing.Point(2, 103)
        Me.txt_dice_result.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txt_dice_result.Name = "txt_dice_result"
        Me.txt_dice_result.ReadOnly = True
        Me.txt_dice_result.Size = New System.Drawing.Size(245, 20)
        Me.txt_dice_result.TabIndex = 84
        'txt_dice_instruction
        Me.txt_dice_instruction.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_dice_instruction.Location = New System.Drawing.Point(2, 17)
        Me.txt_dice_instruction.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txt_dice_instruction.Name = "txt_dice_instruction"
        Me.txt_dice_instruction.ReadOnly = True
        Me.txt_dice_instruction.Size = New System.Drawing.Size(245, 20)
        Me.txt_dice_instruction.TabIndex = 83
        'Timer
        Me.Timer.Interval = 1000
        'lst_history
        Me.lst_history.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.lst_history.FormattingEnabled = True
        Me.lst_history.HorizontalScrollbar = True
        Me.lst_history.Location = New System.Drawing.Point(678, 272)
        Me.lst_history.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.lst_history.Name = "lst_history"
        Me.lst_history.Size = New System.Drawing.Size(249, 173)
        Me.lst_history.TabIndex = 84
        'grp_speech
        Me.grp_speech.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.grp_speech.Controls.Add(Me.pb_speech)
        Me.grp_speech.Controls.Add(Me.btn_test)
        Me.grp_speech.Controls.Add(Me.Label1)
        Me.grp_speech.Controls.Add(Me.txt_voice)
        Me.grp_speech.Controls.Add(Me.txt_language)
        Me.grp_speech.Controls.Add(Me.pb_flag)
        Me.grp_speech.Controls.Add(Me.lbl_voice)
        Me.grp_speech.Controls.Add(Me.chk_speech)
        Me.grp_speech.Location = New System.Drawing.Point(678, 447)
        Me.grp_speech.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grp_speech.Name = "grp_speech"
        Me.grp_speech.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grp_speech.Size = New System.Drawing.Size(249, 84)
        Me.grp_speech.TabIndex = 86
        Me.grp_speech.TabStop = False
        'pb_speech
        Me.pb_speech.Image = CType(resources.GetObject("pb_speech.Image"), System.Drawing.Image)
        Me.pb_speech.Location = New System.Drawing.Point(63, 9)
        Me.pb_speech.Name = "pb_speech"
        Me.pb_speech.Size = New System.Drawing.Size(18, 16)
        Me.pb_speech.TabIndex = 102
        Me.pb_speech.TabStop = False
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1, 60)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 99
        Me.Label1.Text = "Language"
        'txt_voice
        Me.txt_voice.Location = New System.Drawing.Point(56, 32)
        Me.txt_voice.Name = "txt_voice"
        Me.txt_voice.ReadOnly = True
        Me.txt_voice.Size = New System.Drawing.Size(144, 20)
        Me.txt_voice.TabIndex = 98
        'txt_language
        Me.txt_language.Location = New System.Drawing.Point(56, 56)
        Me.txt_language.Name = "txt_language"
        Me.txt_language.ReadOnly = True
        Me.txt_language.Size = New System.Drawing.Size(144, 20)
        Me.txt_language.TabIndex = 97
        'pb_flag
        Me.pb_flag.Location = New System.Drawing.Point(204, 52)
        Me.pb_flag.Name = "pb_flag"
        Me.pb_flag.Size = New System.Drawing.Size(40, 24)
        Me.pb_flag.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb_flag.TabIndex = 96
        Me.pb_flag.TabStop = False
        'lbl_voice
        Me.lbl_voice.AutoSize = True
        Me.lbl_voice.Location = New System.Drawing.Point(1, 37)
        Me.lbl_voice.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl_voice.Name = "lbl_voice"
        Me.lbl_voice.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl_voice.Size = New System.Drawing.Size(34, 13)
        Me.lbl_voice.TabIndex = 93
        Me.lbl_voice.Text = "Voice"
        'chk_speech
        Me.chk_speech.AutoSize = True
        Me.chk_speech.Location = New System.Drawing.Point(4, 10)
        Me.chk_speech.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.chk_speech.Name = "chk_speech"
        Me.chk_speech.Size = New System.Drawing.Size(63, 17)
        Me.chk_speech.TabIndex = 87
        Me.chk_speech.Text = "Speech"
        Me.chk_speech.UseVisualStyleBackColor = True
        'focuskader
        Me.focuskader.BackColor = System.Drawing.Color.Transparent
        Me.focuskader.Image = CType(resources.GetObject("focuskader.Image"), System.Drawing.Image)
        Me.focuskader.Location = New System.Drawing.Point(460, 151)
        Me.focuskader.Name = "focuskader"
        Me.focuskader.Size = New System.Drawing.Size(39, 39)
        Me.focuskader.TabIndex = 88
        Me.focuskader.TabStop = False
        Me.focuskader.Visible = False
        'Red0
        Me.Red0.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.Red0.Image = CType(resources.GetObject("Red0.Image"), System.Drawing.Image)
        Me.Red0.Location = New System.Drawing.Point(26, 38)
        Me.Red0.Name = "Red0"
        Me.Red0.Size = New System.Drawing.Size(39, 39)
        Me.Red0.TabIndex = 89
        Me.Red0.TabStop = False
        Me.Red0.Tag = "Red0"
        Me.Red0.Visible = False
        'Red1
        Me.Red1.BackColor = System.Drawing.Color.Transparent
        Me.Red1.Image = CType(resources.GetObject("Red1.Image"), System.Drawing.Image)
        Me.Red1.Location = New System.Drawing.Point(85, 38)
        Me.Red1.Name = "Red1"
        Me.Red1.Size = New System.Drawing.Size(39, 39)
        Me.Red1.TabIndex = 90
        Me.Red1.TabStop = False
        Me.Red1.Tag = "Red1"
        Me.Red1.Visible = False
        'Red2
        Me.Red2.BackColor = System.Drawing.Color.Transparent
        Me.Red2.Image = CType(resources.GetObject("Red2.Image"), System.Drawing.Image)
        Me.Red2.Location = New System.Drawing.Point(26, 95)
        Me.Red2.Name = "Red2"
        Me.Red2.Size = New System.Drawing.Size(39, 39)
        Me.Red2.TabIndex = 91
        Me.Red2.TabStop = False
        Me.Red2.Tag = "Red2"
        Me.Red2.Visible = False
        'Red3
        Me.Red3.BackColor = System.Drawing.Color.Transparent
        Me.Red3.Image = CType(resources.GetObject("Red3.Image"), System.Drawing.Image)
        Me.Red3.Location = New System.Drawing.Point(85, 95)
        Me.Red3.Name = "Red3"
        Me.Red3.Size = New System.Drawing.Size(39, 39)
        Me.Red3.TabIndex = 92
        Me.Red3.TabStop = False
        Me.Red3.Tag = "Red3"
        Me.Red3.Visible = False
        'Blue0
        Me.Blue0.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.Blue0.Image = CType(resources.GetObject("Blue0.Image"), System.Drawing.Image)
        Me.Blue0.Location = New System.Drawing.Point(546, 38)
        Me.Blue0.Name = "Blue0"
        Me.Blue0.Size = New System.Drawing.Size(39, 39)
        Me.Blue0.TabIndex = 93
        Me.Blue0.TabStop = False
        Me.Blue0.Tag = "Blue0"
        Me.Blue0.Visible = False
        'Blue1
        Me.Blue1.BackColor = System.Drawing.Color.Transparent
        Me.Blue1.Image = CType(resources.GetObject("Blue1.Image"), System.Drawing.Image)
        Me.Blue1.Location = New System.Drawing.Point(605, 38)
        Me.Blue1.Name = "Blue1"
        Me.Blue1.Size = New System.Drawing.Size(39, 39)
        Me.Blue1.TabIndex = 94
        Me.Blue1.TabStop = False
        Me.Blue1.Tag = "Blue1"
        Me.Blue1.Visible = False
        'Blue2
        Me.Blue2.BackColor = System.Drawing.Color.Transparent
        Me.Blue2.Image = CType(resources.GetObject("Blue2.Image"), System.Drawing.Image)
        Me.Blue2.Location = New System.Drawing.Point(546, 95)
        Me.Blue2.Name = "Blue2"
        Me.Blue2.Size = New System.Drawing.Size(39, 39)
        Me.Blue2.TabIndex = 95
        Me.Blue2.TabStop = False
        Me.Blue2.Tag = "Blue2"
        Me.Blue2.Visible = False
        'Blue3
        Me.Blue3.BackColor = System.Drawing.Color.Transparent
        Me.Blue3.Image = CType(resources.GetObject("Blue3.Image"), System.Drawing.Image)
        Me.Blue3.Location = New System.Drawing.Point(605, 95)
        Me.Blue3.Name = "Blue3"
        Me.Blue3.Size = New System.Drawing.Size(39, 39)
        Me.Blue3.TabIndex = 96
        Me.Blue3.TabStop = False
        Me.Blue3.Tag = "Blue3"
        Me.Blue3.Visible = False
        'Green0
        Me.Green0.BackColor = System.Drawing.Color.Transparent
        Me.Green0.Image = CType(resources.GetObject("Green0.Image"), System.Drawing.Image)
        Me.Green0.Location = New System.Drawing.Point(546, 553)
        Me.Green0.Name = "Green0"
        Me.Green0.Size = New System.Drawing.Size(39, 39)
        Me.Green0.TabIndex = 97
        Me.Green0.TabStop = False
        Me.Green0.Tag = "Green0"
        Me.Green0.Visible = False
        'Green1
        Me.Green1.BackColor = System.Drawing.Color.Transparent
        Me.Green1.Image = CType(resources.GetObject("Green1.Image"), System.Drawing.Image)
        Me.Green1.Location = New System.Drawing.Point(605, 553)
        Me.Green1.Name = "Green1"
        Me.Green1.Size = New System.Drawing.Size(39, 39)
        Me.Green1.TabIndex = 98
        Me.Green1.TabStop = False
        Me.Green1.Tag = "Green1"
        Me.Green1.Visible = False
        'Green2
        Me.Green2.BackColor = System.Drawing.Color.Transparent
        Me.Green2.Image = CType(resources.GetObject("Green2.Image"), System.Drawing.Image)
        Me.Green2.Location = New System.Drawing.Point(546, 610)
        Me.Green2.Name = "Green2"
        Me.Green2.Size = New System.Drawing.Size(39, 39)
        Me.Green2.TabIndex = 99
        Me.Green2.TabStop = False
        Me.Green2.Tag = "Green2"
        Me.Green2.Visible = False
        'Green3
        Me.Green3.BackColor = System.Drawing.Color.Transparent
        Me.Green3.Image = CType(resources.GetObject("Green3.Image"), System.Drawing.Image)
        Me.Green3.Location = New System.Drawing.Point(605, 610)
        Me.Green3.Name = "Green3"
        Me.Green3.Size = New System.Drawing.Size(39, 39)
        Me.Green3.TabIndex = 100
        Me.Green3.TabStop = False
        Me.Green3.Tag = "Green3"
        Me.Green3.Visible = False
        'Black0
        Me.Black0.BackColor = System.Drawing.Color.Transparent
        Me.Black0.Image = CType(resources.GetObject("Black0.Image"), System.Drawing.Image)
        Me.Black0.Location = New System.Drawing.Point(26, 553)
        Me.Black0.Name = "Black0"
        Me.Black0.Size = New System.Drawing.Size(39, 39)
        Me.Black0.TabIndex = 101
        Me.Black0.TabStop = False
        Me.Black0.Tag = "Black0"
        Me.Black0.Visible = False
        'Black1
        Me.Black1.BackColor = System.Drawing.Color.Transparent
        Me.Black1.Image = CType(resources.GetObject("Black1.Image"), System.Drawing.Image)
        Me.Black1.Location = New System.Drawing.Point(86, 553)
        Me.Black1.Name = "Black1"
        Me.Black1.Size = New System.Drawing.Size(39, 39)
        Me.Black1.TabIndex = 102
        Me.Black1.TabStop = False
        Me.Black1.Tag = "Black1"
        Me.Black1.Visible = False
        'Black2
        Me.Black2.BackColor = System.Drawing.Color.Transparent
        Me.Black2.Image = CType(resources.GetObject("Black2.Image"), System.Drawing.Image)
        Me.Black2.Location = New System.Drawing.Point(26, 610)
        Me.Black2.Name = "Black2"
        Me.Black2.Size = New System.Drawing.Size(39, 39)
        Me.Black2.TabIndex = 103
        Me.Black2.TabStop = False
        Me.Black2.Tag = "Black2"
        Me.Black2.Visible = False
        'Black3
        Me.Black3.BackColor = System.Drawing.Color.Transparent
        Me.Black3.Image = CType(resources.GetObject("Black3.Image"), System.Drawing.Image)
        Me.Black3.Location = New System.Drawing.Point(86, 610)
        Me.Black3.Name = "Black3"
        Me.Black3.Size = New System.Drawing.Size(39, 39)
        Me.Black3.TabIndex = 104
        Me.Black3.TabStop = False
        Me.Black3.Tag = "Black3"
        Me.Black3.Visible = False
        'lbl_actions
        Me.lbl_actions.AutoSize = True
        Me.lbl_actions.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.lbl_actions.Location = New System.Drawing.Point(678, 255)
        Me.lbl_actions.Name = "lbl_actions"
        Me.lbl_actions.Size = New System.Drawing.Size(171, 13)
        Me.lbl_actions.TabIndex = 105
        Me.lbl_actions.Text = "Last action list (most recent on top)"
        'lbl_help
        Me.lbl_help.AutoSize = True
        Me.lbl_help.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.lbl_help.Location = New System.Drawing.Point(851, 29)
        Me.lbl_help.Name = "lbl_help"
        Me.lbl_help.Size = New System.Drawing.Size(47, 13)
        Me.lbl_help.TabIndex = 108
        Me.lbl_help.Text = "F1=Help"
        'pb_bullet
        Me.pb_bullet.Image = CType(resources.GetObject("pb_bullet.Image"), System.Drawing.Image)
        Me.pb_bullet.Location = New System.Drawing.Point(860, 66)
        Me.pb_bullet.Name = "pb_bullet"
        Me.pb_bullet.Size = New System.Drawing.Size(8, 8)
        Me.pb_bullet.TabIndex = 110
        Me.pb_bullet.TabStop = False
        Me.pb_bullet.Visible = False
        'Quatevik
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(932, 680)
        Me.Controls.Add(Me.pb_bullet)
        Me.Controls.Add(Me.btn_clear)
        Me.Controls.Add(Me.lbl_help)
        Me.Controls.Add(Me.lbl_actions)
        Me.Controls.Add(Me.Black3)
        Me.Controls.Add(Me.Black2)
        Me.Controls.Add(Me.Black1)
        Me.Controls.Add(Me.Black0)
        Me.Controls.Add(Me.Green3)
        Me.Controls.Add(Me.Green2)
        Me.Controls.Add(Me.Green1)
        Me.Controls.Add(Me.Green0)
        Me.Controls.Add(Me.Blue3)
        Me.Controls.Add(Me.lst_history)
        Me.Controls.Add(Me.Blue2)
        Me.Controls.Add(Me.Blue1)
        Me.Controls.Add(Me.Blue0)
        Me.Controls.Add(Me.Red3)
        Me.Controls.Add(Me.Red2)
        Me.Controls.Add(Me.Red1)
        Me.Controls.Add(Me.Red0)
        Me.Controls.Add(Me.focuskader)
        Me.Controls.Add(Me.grp_dice)
        Me.Controls.Add(Me.pb_menu)
        Me.Controls.Add(Me.green_home_2)
        Me.Controls.Add(Me.green_home_1)
        Me.Controls.Add(Me.green_home_0)
        Me.Controls.Add(Me.green_home_3)
        Me.Controls.Add(Me.blue_home_0)
        Me.Controls.Add(Me.blue_home_2)
        Me.Controls.Add(Me.blue_home_1)
        Me.Controls.Add(Me.blue_home_3)
        Me.Controls.Add(Me.red_home_3)
        Me.Controls.Add(Me.red_home_0)
        Me.Controls.Add(Me.red_home_1)
        Me.Controls.Add(Me.red_home_2)
        Me.Controls.Add(Me.black_home_2)
        Me.Controls.Add(Me.black_home_1)
        Me.Controls.Add(Me.black_home_0)
        Me.Controls.Add(Me.black_home_3)
        Me.Controls.Add(Me.pcb_arrow_right)
        Me.Controls.Add(Me.pcb_arrow_up)
        Me.Controls.Add(Me.pcb_arrow_left)
        Me.Controls.Add(Me.pcb_arrow_down)
        Me.Controls.Add(Me.black_base_3)
        Me.Controls.Add(Me.black_base_2)
        Me.Controls.Add(Me.black_base_1)
        Me.Controls.Add(Me.black_base_0)
        Me.Controls.Add(Me.red_base_3)
        Me.Controls.Add(Me.red_base_2)
        Me.Controls.Add(Me.red_base_1)
        Me.Controls.Add(Me.red_base_0)
        Me.Controls.Add(Me.green_base_3)
        Me.Controls.Add(Me.green_base_2)
        Me.Controls.Add(Me.green_base_1)
        Me.Controls.Add(Me.green_base_0)
        Me.Controls.Add(Me.blue_base_3)
        Me.Controls.Add(Me.blue_base_2)
        Me.Controls.Add(Me.blue_base_1)
        Me.Controls.Add(Me.blue_base_0)
        Me.Controls.Add(Me.c39)
        Me.Controls.Add(Me.c37)
        Me.Controls.Add(Me.c38)
        Me.Controls.Add(Me.c36)
        Me.Controls.Add(Me.c33)
        Me.Controls.Add(Me.c34)
        Me.Controls.Add(Me.c35)
        Me.Controls.Add(Me.c31)
        Me.Controls.Add(Me.c32)
        Me.Controls.Add(Me.c30)
        Me.Controls.Add(Me.c27)
        Me.Controls.Add(Me.c28)
        Me.Controls.Add(Me.c29)
        Me.Controls.Add(Me.c26)
        Me.Controls.Add(Me.c23)
        Me.Controls.Add(Me.c24)
        Me.Controls.Add(Me.c25)
        Me.Controls.Add(Me.c22)
        Me.Controls.Add(Me.c21)
        Me.Controls.Add(Me.c20)
        Me.Controls.Add(Me.c17)
        Me.Controls.Add(Me.c18)
        Me.Controls.Add(Me.c19)
        Me.Controls.Add(Me.c16)
        Me.Controls.Add(Me.c13)
        Me.Controls.Add(Me.c14)
        Me.Controls.Add(Me.c15)
        Me.Controls.Add(Me.mr_quatevik)
        Me.Controls.Add(Me.c12)
        Me.Controls.Add(Me.c11)
        Me.Controls.Add(Me.c10)
        Me.Controls.Add(Me.c7)
        Me.Controls.Add(Me.c8)
        Me.Controls.Add(Me.c9)
        Me.Controls.Add(Me.c3)
        Me.Controls.Add(Me.c5)
        Me.Controls.Add(Me.c4)
        Me.Controls.Add(Me.c6)
        Me.Controls.Add(Me.c2)
        Me.Controls.Add(Me.c1)
        Me.Controls.Add(Me.c0)
        Me.Controls.Add(Me.grp_speech)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MaximizeBox = False
        Me.Name = "Quatevik"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quatevik"
        CType(Me.c0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mr_quatevik, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.blue_base_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.blue_base_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.blue_base_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.blue_base_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.green_base_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.green_base_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.green_base_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.green_base_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.red_base_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.red_base_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.red_base_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.red_base_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.black_base_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.black_base_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.black_base_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.black_base_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcb_arrow_down, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcb_arrow_left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcb_arrow_up, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcb_arrow_right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.black_home_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.black_home_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.black_home_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.black_home_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.red_home_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.red_home_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.red_home_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.red_home_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.blue_home_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.blue_home_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.blue_home_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.blue_home_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.green_home_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.green_home_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.green_home_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.green_home_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_menu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_dice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp_dice.ResumeLayout(False)
        Me.grp_dice.PerformLayout()
        Me.grp_speech.ResumeLayout(False)
        Me.grp_speech.PerformLayout()
        CType(Me.pb_speech, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_flag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.focuskader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Red0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Red1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Red2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Red3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Blue0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Blue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Blue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Blue3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Green0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Green1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Green2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Green3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Black0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Black1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Black2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Black3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_bullet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
