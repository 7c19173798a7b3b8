Namespace Quatevik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOptions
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOptions))
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.btn_cancel = New System.Windows.Forms.Button()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.Tab1 = New System.Windows.Forms.TabPage()
        Me.txt_uitleg = New System.Windows.Forms.TextBox()
        Me.chk_automove = New System.Windows.Forms.CheckBox()
        Me.Tab2 = New System.Windows.Forms.TabPage()
        Me.lbl_currently = New System.Windows.Forms.Label()
        Me.Tab3 = New System.Windows.Forms.TabPage()
        Me.grp_voices = New System.Windows.Forms.GroupBox()
        Me.pb_off_switch = New System.Windows.Forms.PictureBox()
        Me.rb_off = New System.Windows.Forms.RadioButton()
        Me.grp_controls = New System.Windows.Forms.GroupBox()
        Me.btn_test = New System.Windows.Forms.Button()
        Me.rate_bar = New System.Windows.Forms.HScrollBar()
        Me.Volume_bar = New System.Windows.Forms.HScrollBar()
        Me.lbl_rate = New System.Windows.Forms.Label()
        Me.Lbl_volume = New System.Windows.Forms.Label()
        Me.Lbl_next_tab = New System.Windows.Forms.Label()
        Me.pb_nl = New System.Windows.Forms.PictureBox()
        Me.cmb_nl = New System.Windows.Forms.ComboBox()
        Me.rb_nl = New System.Windows.Forms.RadioButton()
        Me.pb_es = New System.Windows.Forms.PictureBox()
        Me.pb_de = New System.Windows.Forms.PictureBox()
        Me.pb_el = New System.Windows.Forms.PictureBox()
        Me.pb_fr = New System.Windows.Forms.PictureBox()
        Me.pb_en = New System.Windows.Forms.PictureBox()
        Me.cmb_el = New System.Windows.Forms.ComboBox()
        Me.cmb_es = New System.Windows.Forms.ComboBox()
        Me.cmb_de = New System.Windows.Forms.ComboBox()
        Me.cmb_fr = New System.Windows.Forms.ComboBox()
        Me.cmb_en = New System.Windows.Forms.ComboBox()
        Me.rb_el = New System.Windows.Forms.RadioButton()
        Me.rb_es = New System.Windows.Forms.RadioButton()
        Me.rb_de = New System.Windows.Forms.RadioButton()
        Me.rb_fr = New System.Windows.Forms.RadioButton()
        Me.rb_en = New System.Windows.Forms.RadioButton()
        Me.Tab4 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pb_msg_nl = New System.Windows.Forms.PictureBox()
        Me.pb_msg_es = New System.Windows.Forms.PictureBox()
        Me.pb_msg_de = New System.Windows.Forms.PictureBox()
        Me.pb_msg_el = New System.Windows.Forms.PictureBox()
        Me.pb_msg_fr = New System.Windows.Forms.PictureBox()
        Me.pb_msg_en = New System.Windows.Forms.PictureBox()
        Me.rb_msg_fr = New System.Windows.Forms.RadioButton()
        Me.rb_msg_en = New System.Windows.Forms.RadioButton()
        Me.rb_msg_nl = New System.Windows.Forms.RadioButton()
        Me.rb_msg_de = New System.Windows.Forms.RadioButton()
        Me.rb_msg_es = New System.Windows.Forms.RadioButton()
        Me.rb_msg_el = New System.Windows.Forms.RadioButton()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl.SuspendLayout()
        Me.Tab1.SuspendLayout()
        Me.Tab2.SuspendLayout()
        Me.Tab3.SuspendLayout()
        Me.grp_voices.SuspendLayout()
        CType(Me.pb_off_switch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp_controls.SuspendLayout()
        CType(Me.pb_nl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_es, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_de, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_el, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_fr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_en, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pb_msg_nl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_msg_es, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_msg_de, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_msg_el, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_msg_fr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_msg_en, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(466, 34)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(68, 32)
        Me.btn_ok.TabIndex = 1
        Me.btn_ok.Text = "&Ok"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(466, 218)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(68, 32)
        Me.btn_cancel.TabIndex = 2
        Me.btn_cancel.Text = "&Cancel"
        Me.btn_cancel.UseVisualStyleBackColor = True
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.Tab1)
        Me.TabControl.Controls.Add(Me.Tab2)
        Me.TabControl.Controls.Add(Me.Tab3)
        Me.TabControl.Controls.Add(Me.Tab4)
        Me.TabControl.Location = New System.Drawing.Point(3, 8)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(457, 242)
        Me.TabControl.TabIndex = 3
        '
        'Tab1
        '
        Me.Tab1.Controls.Add(Me.txt_uitleg)
        Me.Tab1.Controls.Add(Me.chk_automove)
        Me.Tab1.Location = New System.Drawing.Point(4, 22)
        Me.Tab1.Name = "Tab1"
        Me.Tab1.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab1.Size = New System.Drawing.Size(449, 216)
        Me.Tab1.TabIndex = 0
        Me.Tab1.Text = "Human Opponent"
        Me.Tab1.UseVisualStyleBackColor = True
        '
        'txt_uitleg
        '
        Me.txt_uitleg.Location = New System.Drawing.Point(6, 23)
        Me.txt_uitleg.Multiline = True
        Me.txt_uitleg.Name = "txt_uitleg"
        Me.txt_uitleg.ReadOnly = True
        Me.txt_uitleg.Size = New System.Drawing.Size(400, 191)
        Me.txt_uitleg.TabIndex = 2
        '
        'chk_automove
        '
        Me.chk_automove.AutoSize = True
        Me.chk_automove.Location = New System.Drawing.Point(6, 5)
        Me.chk_automove.Name = "chk_automove"
        Me.chk_automove.Size = New System.Drawing.Size(269, 17)
        Me.chk_automove.TabIndex = 1
        Me.chk_automove.Text = "Move automatically when only one move is possible"
        Me.chk_automove.UseVisualStyleBackColor = True
        '
        'Tab2
        '
        Me.Tab2.Controls.Add(Me.lbl_currently)
        Me.Tab2.Location = New System.Drawing.Point(4, 22)
        Me.Tab2.Name = "Tab2"
        Me.Tab2.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab2.Size = New System.Drawing.Size(449, 216)
        Me.Tab2.TabIndex = 1
        Me.Tab2.Text = "Computer Opponent"
        Me.Tab2.UseVisualStyleBackColor = True
        '
        'lbl_currently
        '
        Me.lbl_currently.AutoSize = True
        Me.lbl_currently.Location = New System.Drawing.Point(6, 15)
        Me.lbl_currently.Name = "lbl_currently"
        Me.lbl_currently.Size = New System.Drawing.Size(275, 13)
        Me.lbl_currently.TabIndex = 0
        Me.lbl_currently.Text = "Currently no separate options for the Computer Opponent"
        '
        'Tab3
        '
        Me.Tab3.Controls.Add(Me.grp_voices)
        Me.Tab3.Location = New System.Drawing.Point(4, 22)
        Me.Tab3.Name = "Tab3"
        Me.Tab3.Size = New System.Drawing.Size(449, 216)
        Me.Tab3.TabIndex = 2
        Me.Tab3.Text = "Speech Language"
        Me.Tab3.UseVisualStyleBackColor = True
        '
        'grp_voices
        '
        Me.grp_voices.Controls.Add(Me.pb_off_switch)
        Me.grp_voices.Controls.Add(Me.rb_off)
        Me.grp_voices.Controls.Add(Me.grp_controls)
        Me.grp_voices.Controls.Add(Me.Lbl_next_tab)
        Me.grp_voices.Controls.Add(Me.pb_nl)
        Me.grp_voices.Controls.Add(Me.cmb_nl)
        Me.grp_voices.Controls.Add(Me.rb_nl)
        Me.grp_voices.Controls.Add(Me.pb_es)
        Me.grp_voices.Controls.Add(Me.pb_de)
        Me.grp_voices.Controls.Add(Me.pb_el)
        Me.grp_voices.Controls.Add(Me.pb_fr)
        Me.grp_voices.Controls.Add(Me.pb_en)
        Me.grp_voices.Controls.Add(Me.cmb_el)
        Me.grp_voices.Controls.Add(Me.cmb_es)
        Me.grp_voices.Controls.Add(Me.cmb_de)
        Me.grp_voices.Controls.Add(Me.cmb_fr)
        Me.grp_voices.Controls.Add(Me.cmb_en)
        Me.grp_voices.Controls.Add(Me.rb_el)
        Me.grp_voices.Controls.Add(Me.rb_es)
        Me.grp_voices.Controls.Add(Me.rb_de)
        Me.grp_voices.Controls.Add(Me.rb_fr)
        Me.grp_voices.Controls.Add(Me.rb_en)
        Me.grp_voices.Location = New System.Drawing.Point(10, 5)
        Me.grp_voices.Name = "grp_voices"
        Me.grp_voices.Size = New System.Drawing.Size(436, 209)
        Me.grp_voices.TabIndex = 1
        Me.grp_voices.TabStop = False
        Me.grp_voices.Text = "Installed Voices on this machine:"
        '
        'pb_off_switch
        '
        Me.pb_off_switch.Image = CType(resources.GetObject("pb_off_switch.Image"), System.Drawing.Image)
        Me.pb_off_switch.Location = New System.Drawing.Point(26, 181)
        Me.pb_off_switch.Name = "pb_off_switch"
        Me.pb_off_switch.Size = New System.Drawing.Size(19, 16)
        Me.pb_off_switch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb_off_switch.TabIndex = 101
        Me.pb_off_switch.TabStop = False
        Me.ToolTip.SetToolTip(Me.pb_off_switch, "Use no Voice")
        '
        'rb_off
        '
        Me.rb_off.AutoSize = True
        Me.rb_off.Location = New System.Drawing.Point(7, 182)
        Me.rb_off.Name = "rb_off"
        Me.rb_off.Size = New System.Drawing.Size(14, 13)
        Me.rb_off.TabIndex = 101
        Me.rb_off.TabStop = True
        Me.ToolTip.SetToolTip(Me.rb_off, "Use no Voice")
        Me.rb_off.UseVisualStyleBackColor = True
        '
        'grp_controls
        '
        Me.grp_controls.BackColor = System.Drawing.Color.SpringGreen
        Me.grp_controls.Controls.Add(Me.btn_test)
        Me.grp_controls.Controls.Add(Me.rate_bar)
        Me.grp_controls.Controls.Add(Me.Volume_bar)
        Me.grp_controls.Controls.Add(Me.lbl_rate)
        Me.grp_controls.Controls.Add(Me.Lbl_volume)
        Me.grp_controls.Location = New System.Drawing.Point(291, 12)
        Me.grp_controls.Name = "grp_controls"
        Me.grp_controls.Size = New System.Drawing.Size(144, 168)
        Me.grp_controls.TabIndex = 101
        Me.grp_controls.TabStop = False
        Me.grp_controls.Text = "Sound settings:"
        '
        'btn_test
        '
        Me.btn_test.Location = New System.Drawing.Point(93, 132)
        Me.btn_test.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btn_test.Name = "btn_test"
        Me.btn_test.Size = New System.Drawing.Size(38, 22)
        Me.btn_test.TabIndex = 100
        Me.btn_test.Text = "Test"
        Me.btn_test.UseVisualStyleBackColor = True
        '
        'rate_bar
        '
        Me.rate_bar.Location = New System.Drawing.Point(6, 102)
        Me.rate_bar.Maximum = 29
        Me.rate_bar.Minimum = 4
        Me.rate_bar.Name = "rate_bar"
        Me.rate_bar.Size = New System.Drawing.Size(133, 15)
        Me.rate_bar.SmallChange = 2
        Me.rate_bar.TabIndex = 99
        Me.rate_bar.Value = 10
        '
        'Volume_bar
        '
        Me.Volume_bar.Location = New System.Drawing.Point(6, 55)
        Me.Volume_bar.Name = "Volume_bar"
        Me.Volume_bar.Size = New System.Drawing.Size(133, 15)
        Me.Volume_bar.SmallChange = 5
        Me.Volume_bar.TabIndex = 98
        Me.Volume_bar.Value = 70
        '
        'lbl_rate
        '
        Me.lbl_rate.AutoSize = True
        Me.lbl_rate.Location = New System.Drawing.Point(48, 81)
        Me.lbl_rate.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl_rate.Name = "lbl_rate"
        Me.lbl_rate.Size = New System.Drawing.Size(30, 13)
        Me.lbl_rate.TabIndex = 97
        Me.lbl_rate.Text = "Rate"
        '
        'Lbl_volume
        '
        Me.Lbl_volume.AutoSize = True
        Me.Lbl_volume.Location = New System.Drawing.Point(48, 42)
        Me.Lbl_volume.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Lbl_volume.Name = "Lbl_volume"
        Me.Lbl_volume.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_volume.TabIndex = 96
        Me.Lbl_volume.Text = "Volume"
        '
        'Lbl_next_tab
        '
        Me.Lbl_next_tab.AutoSize = True
        Me.Lbl_next_tab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_next_tab.Location = New System.Drawing.Point(63, 187)
        Me.Lbl_next_tab.Name = "Lbl_next_tab"
        Me.Lbl_next_tab.Size = New System.Drawing.Size(371, 15)
        Me.Lbl_next_tab.TabIndex = 18
        Me.Lbl_next_tab.Text = "See next tab if the desired speech is not available on this machine.."
        '
        'pb_nl
        '
        Me.pb_nl.Image = CType(resources.GetObject("pb_nl.Image"), System.Drawing.Image)
        Me.pb_nl.Location = New System.Drawing.Point(246, 18)
        Me.pb_nl.Name = "pb_nl"
        Me.pb_nl.Size = New System.Drawing.Size(40, 24)
        Me.pb_nl.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb_nl.TabIndex = 17
        Me.pb_nl.TabStop = False
        '
        'cmb_nl
        '
        Me.cmb_nl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_nl.FormattingEnabled = True
        Me.cmb_nl.Location = New System.Drawing.Point(106, 18)
        Me.cmb_nl.Name = "cmb_nl"
        Me.cmb_nl.Size = New System.Drawing.Size(131, 21)
        Me.cmb_nl.TabIndex = 16
        '
        'rb_nl
        '
        Me.rb_nl.AutoSize = True
        Me.rb_nl.Location = New System.Drawing.Point(7, 20)
        Me.rb_nl.Name = "rb_nl"
        Me.rb_nl.Size = New System.Drawing.Size(79, 17)
        Me.rb_nl.TabIndex = 15
        Me.rb_nl.TabStop = True
        Me.rb_nl.Text = "Nederlands"
        Me.rb_nl.UseVisualStyleBackColor = True
        '
        'pb_es
        '
        Me.pb_es.Image = CType(resources.GetObject("pb_es.Image"), System.Drawing.Image)
        Me.pb_es.Location = New System.Drawing.Point(245, 127)
        Me.pb_es.Name = "pb_es"
        Me.pb_es.Size = New System.Drawing.Size(40, 24)
        Me.pb_es.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb_es.TabIndex = 14
        Me.pb_es.TabStop = False
        '
        'pb_de
        '
        Me.pb_de.Image = CType(resources.GetObject("pb_de.Image"), System.Drawing.Image)
        Me.pb_de.Location = New System.Drawing.Point(245, 101)
        Me.pb_de.Name = "pb_de"
        Me.pb_de.Size = New System.Drawing.Size(40, 24)
        Me.pb_de.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb_de.TabIndex = 13
        Me.pb_de.TabStop = False
        '
        'pb_el
        '
        Me.pb_el.ErrorImage = CType(resources.GetObject("pb_el.ErrorImage"), System.Drawing.Image)
        Me.pb_el.Image = CType(resources.GetObject("pb_el.Image"), System.Drawing.Image)
        Me.pb_el.Location = New System.Drawing.Point(245, 155)
        Me.pb_el.Name = "pb_el"
        Me.pb_el.Size = New System.Drawing.Size(40, 24)
        Me.pb_el.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb_el.TabIndex = 12
        Me.pb_el.TabStop = False
        '
        'pb_fr
        '
        Me.pb_fr.Image = CType(resources.GetObject("pb_fr.Image"), System.Drawing.Image)
        Me.pb_fr.Location = New System.Drawing.Point(245, 73)
        Me.pb_fr.Name = "pb_fr"
        Me.pb_fr.Size = New System.Drawing.Size(40, 24)
        Me.pb_fr.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb_fr.TabIndex = 11
        Me.pb_fr.TabStop = False
        '
        'pb_en
        '
        Me.pb_en.Image = CType(resources.GetObject("pb_en.Image"), System.Drawing.Image)
        Me.pb_en.Location = New System.Drawing.Point(245, 46)
        Me.pb_en.Name = "pb_en"
        Me.pb_en.Size = New System.Drawing.Size(40, 24)
        Me.pb_en.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb_en.TabIndex = 10
        Me.pb_en.TabStop = False
        '
        'cmb_el
        '
        Me.cmb_el.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_el.FormattingEnabled = True
        Me.cmb_el.Location = New System.Drawing.Point(105, 156)
        Me.cmb_el.Name = "cmb_el"
        Me.cmb_el.Size = New System.Drawing.Size(131, 21)
        Me.cmb_el.TabIndex = 9
        '
        'cmb_es
        '
        Me.cmb_es.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_es.FormattingEnabled = True
        Me.cmb_es.Location = New System.Drawing.Point(105, 127)
        Me.cmb_es.Name = "cmb_es"
        Me.cmb_es.Size = New System.Drawing.Size(131, 21)
        Me.cmb_es.TabIndex = 8
        '
        'cmb_de
        '
        Me.cmb_de.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_de.FormattingEnabled = True
        Me.cmb_de.Location = New System.Drawing.Point(105, 100)
        Me.cmb_de.Name = "cmb_de"
        Me.cmb_de.Size = New System.Drawing.Size(131, 21)
        Me.cmb_de.TabIndex = 7
        '
        'cmb_fr
        '
        Me.cmb_fr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_fr.FormattingEnabled = True
        Me.cmb_fr.Location = New System.Drawing.Point(105, 73)
        Me.cmb_fr.Name = "cmb_fr"
        Me.cmb_fr.Size = New System.Drawing.Size(131, 21)
        Me.cmb_fr.TabIndex = 6
        '
        'cmb_en
        '
        Me.cmb_en.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_en.FormattingEnabled = True
        Me.cmb_en.Location = New System.Drawing.Point(105, 46)
        Me.cmb_en.Name = "cmb_en"
        Me.cmb_en.Size = New System.Drawing.Size(131, 21)
        Me.cmb_en.TabIndex = 5
        '
        'rb_el
        '
        Me.rb_el.AutoSize = True
        Me.rb_el.Location = New System.Drawing.Point(7, 157)
        Me.rb_el.Name = "rb_el"
        Me.rb_el.Size = New System.Drawing.Size(68, 17)
        Me.rb_el.TabIndex = 4
        Me.rb_el.TabStop = True
        Me.rb_el.Text = "Ελληνικά"
        Me.rb_el.UseVisualStyleBackColor = True
        '
        'rb_es
        '
        Me.rb_es.AutoSize = True
        Me.rb_es.Location = New System.Drawing.Point(6, 128)
        Me.rb_es.Name = "rb_es"
        Me.rb_es.Size = New System.Drawing.Size(69, 17)
        Me.rb_es.TabIndex = 3
        Me.rb_es.TabStop = True
        Me.rb_es.Text = "Espagnol"
        Me.rb_es.UseVisualStyleBackColor = True
        '
        'rb_de
        '
        Me.rb_de.AutoSize = True
        Me.rb_de.Location = New System.Drawing.Point(7, 101)
        Me.rb_de.Name = "rb_de"
        Me.rb_de.Size = New System.Drawing.Size(65, 17)
        Me.rb_de.TabIndex = 2
        Me.rb_de.TabStop = True
        Me.rb_de.Text = "Deutsch"
        Me.rb_de.UseVisualStyleBackColor = True
        '
        'rb_fr
        '
        Me.rb_fr.AutoSize = True
        Me.rb_fr.Location = New System.Drawing.Point(6, 74)
        Me.rb_fr.Name = "rb_fr"
        Me.rb_fr.Size = New System.Drawing.Size(65, 17)
        Me.rb_fr.TabIndex = 1
        Me.rb_fr.TabStop = True
        Me.rb_fr.Text = "Français"
        Me.rb_fr.UseVisualStyleBackColor = True
        '
        'rb_en
        '
        Me.rb_en.AutoSize = True
        Me.rb_en.Location = New System.Drawing.Point(7, 47)
        Me.rb_en.Name = "rb_en"
        Me.rb_en.Size = New System.Drawing.Size(59, 17)
        Me.rb_en.TabIndex = 0
        Me.rb_en.TabStop = True
        Me.rb_en.Text = "English"
        Me.rb_en.UseVisualStyleBackColor = True
        '
        'Tab4
        '
        Me.Tab4.Controls.Add(Me.GroupBox1)
        Me.Tab4.Location = New System.Drawing.Point(4, 22)
        Me.Tab4.Name = "Tab4"
        Me.Tab4.Size = New System.Drawing.Size(449, 216)
        Me.Tab4.TabIndex = 3
        Me.Tab4.Text = "Message Language"
        Me.Tab4.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pb_msg_nl)
        Me.GroupBox1.Controls.Add(Me.pb_msg_es)
        Me.GroupBox1.Controls.Add(Me.pb_msg_de)
        Me.GroupBox1.Controls.Add(Me.pb_msg_el)
        Me.GroupBox1.Controls.Add(Me.pb_msg_fr)
        Me.GroupBox1.Controls.Add(Me.pb_msg_en)
        Me.GroupBox1.Controls.Add(Me.rb_msg_fr)
        Me.GroupBox1.Controls.Add(Me.rb_msg_en)
        Me.GroupBox1.Controls.Add(Me.rb_msg_nl)
        Me.GroupBox1.Controls.Add(Me.rb_msg_de)
        Me.GroupBox1.Controls.Add(Me.rb_msg_es)
        Me.GroupBox1.Controls.Add(Me.rb_msg_el)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(378, 202)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Language for Messages if no voice is available for your language:"
        '
        'pb_msg_nl
        '
        Me.pb_msg_nl.Image = CType(resources.GetObject("pb_msg_nl.Image"), System.Drawing.Image)
        Me.pb_msg_nl.Location = New System.Drawing.Point(101, 21)
        Me.pb_msg_nl.Name = "pb_msg_nl"
        Me.pb_msg_nl.Size = New System.Drawing.Size(40, 24)
        Me.pb_msg_nl.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb_msg_nl.TabIndex = 35
        Me.pb_msg_nl.TabStop = False
        '
        'pb_msg_es
        '
        Me.pb_msg_es.Image = CType(resources.GetObject("pb_msg_es.Image"), System.Drawing.Image)
        Me.pb_msg_es.Location = New System.Drawing.Point(100, 130)
        Me.pb_msg_es.Name = "pb_msg_es"
        Me.pb_msg_es.Size = New System.Drawing.Size(40, 24)
        Me.pb_msg_es.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb_msg_es.TabIndex = 34
        Me.pb_msg_es.TabStop = False
        '
        'pb_msg_de
        '
        Me.pb_msg_de.Image = CType(resources.GetObject("pb_msg_de.Image"), System.Drawing.Image)
        Me.pb_msg_de.Location = New System.Drawing.Point(100, 104)
        Me.pb_msg_de.Name = "pb_msg_de"
        Me.pb_msg_de.Size = New System.Drawing.Size(40, 24)
        Me.pb_msg_de.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb_msg_de.TabIndex = 33
        Me.pb_msg_de.TabStop = False
        '
        'pb_msg_el
        '
        Me.pb_msg_el.ErrorImage = CType(resources.GetObject("pb_msg_el.ErrorImage"), System.Drawing.Image)
        Me.pb_msg_el.Image = CType(resources.GetObject("pb_msg_el.Image"), System.Drawing.Image)
        Me.pb_msg_el.Location = New System.Drawing.Point(100, 158)
        Me.pb_msg_el.Name = "pb_msg_el"
        Me.pb_msg_el.Size = New System.Drawing.Size(40, 24)
        Me.pb_msg_el.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb_msg_el.TabIndex = 32
        Me.pb_msg_el.TabStop = False
        '
        'pb_msg_fr
        '
        Me.pb_msg_fr.Image = CType(resources.GetObject("pb_msg_fr.Image"), System.Drawing.Image)
        Me.pb_msg_fr.Location = New System.Drawing.Point(100, 76)
        Me.pb_msg_fr.Name = "pb_msg_fr"
        Me.pb_msg_fr.Size = New System.Drawing.Size(40, 24)
        Me.pb_msg_fr.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb_msg_fr.TabIndex = 31
        Me.pb_msg_fr.TabStop = False
        '
        'pb_msg_en
        '
        Me.pb_msg_en.Image = CType(resources.GetObject("pb_msg_en.Image"), System.Drawing.Image)
        Me.pb_msg_en.Location = New System.Drawing.Point(100, 49)
        Me.pb_msg_en.Name = "pb_msg_en"
        Me.pb_msg_en.Size = New System.Drawing.Size(40, 24)
        Me.pb_msg_en.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb_msg_en.TabIndex = 30
        Me.pb_msg_en.TabStop = False
        '
        'rb_msg_fr
        '
        Me.rb_msg_fr.AutoSize = True
        Me.rb_msg_fr.Location = New System.Drawing.Point(17, 79)
        Me.rb_msg_fr.Name = "rb_msg_fr"
        Me.rb_msg_fr.Size = New System.Drawing.Size(65, 17)
        Me.rb_msg_fr.TabIndex = 19
        Me.rb_msg_fr.TabStop = True
        Me.rb_msg_fr.Text = "Français"
        Me.rb_msg_fr.UseVisualStyleBackColor = True
        '
        'rb_msg_en
        '
        Me.rb_msg_en.AutoSize = True
        Me.rb_msg_en.Location = New System.Drawing.Point(18, 52)
        Me.rb_msg_en.Name = "rb_msg_en"
        Me.rb_msg_en.Size = New System.Drawing.Size(59, 17)
        Me.rb_msg_en.TabIndex = 18
        Me.rb_msg_en.TabStop = True
        Me.rb_msg_en.Text = "English"
        Me.rb_msg_en.UseVisualStyleBackColor = True
        '
        'rb_msg_nl
        '
        Me.rb_msg_nl.AutoSize = True
        Me.rb_msg_nl.Location = New System.Drawing.Point(18, 25)
        Me.rb_msg_nl.Name = "rb_msg_nl"
        Me.rb_msg_nl.Size = New System.Drawing.Size(79, 17)
        Me.rb_msg_nl.TabIndex = 28
        Me.rb_msg_nl.TabStop = True
        Me.rb_msg_nl.Text = "Nederlands"
        Me.rb_msg_nl.UseVisualStyleBackColor = True
        '
        'rb_msg_de
        '
        Me.rb_msg_de.AutoSize = True
        Me.rb_msg_de.Location = New System.Drawing.Point(18, 106)
        Me.rb_msg_de.Name = "rb_msg_de"
        Me.rb_msg_de.Size = New System.Drawing.Size(65, 17)
        Me.rb_msg_de.TabIndex = 20
        Me.rb_msg_de.TabStop = True
        Me.rb_msg_de.Text = "Deutsch"
        Me.rb_msg_de.UseVisualStyleBackColor = True
        '
        'rb_msg_es
        '
        Me.rb_msg_es.AutoSize = True
        Me.rb_msg_es.Location = New System.Drawing.Point(17, 133)
        Me.rb_msg_es.Name = "rb_msg_es"
        Me.rb_msg_es.Size = New System.Drawing.Size(69, 17)
        Me.rb_msg_es.TabIndex = 21
        Me.rb_msg_es.TabStop = True
        Me.rb_msg_es.Text = "Espagnol"
        Me.rb_msg_es.UseVisualStyleBackColor = True
        '
        'rb_msg_el
        '
        Me.rb_msg_el.AutoSize = True
        Me.rb_msg_el.Location = New System.Drawing.Point(18, 162)
        Me.rb_msg_el.Name = "rb_msg_el"
        Me.rb_msg_el.Size = New System.Drawing.Size(68, 17)
        Me.rb_msg_el.TabIndex = 22
        Me.rb_msg_el.TabStop = True
        Me.rb_msg_el.Text = "Ελληνικά"
        Me.rb_msg_el.UseVisualStyleBackColor = True
        '
        'FrmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(538, 256)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_ok)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quatevik Options"
        Me.TabControl.ResumeLayout(False)
        Me.Tab1.ResumeLayout(False)
        Me.Tab1.PerformLayout()
        Me.Tab2.ResumeLayout(False)
        Me.Tab2.PerformLayout()
        Me.Tab3.ResumeLayout(False)
        Me.grp_voices.ResumeLayout(False)
        Me.grp_voices.PerformLayout()
        CType(Me.pb_off_switch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp_controls.ResumeLayout(False)
        Me.grp_controls.PerformLayout()
        CType(Me.pb_nl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_es, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_de, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_el, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_fr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_en, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pb_msg_nl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_msg_es, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_msg_de, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_msg_el, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_msg_fr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_msg_en, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents Tab1 As System.Windows.Forms.TabPage
    Friend WithEvents chk_automove As System.Windows.Forms.CheckBox
    Friend WithEvents Tab2 As System.Windows.Forms.TabPage
    Friend WithEvents lbl_currently As System.Windows.Forms.Label
    Friend WithEvents Tab3 As System.Windows.Forms.TabPage
    Friend WithEvents grp_voices As System.Windows.Forms.GroupBox
    Friend WithEvents cmb_el As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_es As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_de As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_fr As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_en As System.Windows.Forms.ComboBox
    Friend WithEvents rb_el As System.Windows.Forms.RadioButton
    Friend WithEvents rb_es As System.Windows.Forms.RadioButton
    Friend WithEvents rb_de As System.Windows.Forms.RadioButton
    Friend WithEvents rb_fr As System.Windows.Forms.RadioButton
    Friend WithEvents rb_en As System.Windows.Forms.RadioButton
    Friend WithEvents pb_el As System.Windows.Forms.PictureBox
    Friend WithEvents pb_fr As System.Windows.Forms.PictureBox
    Friend WithEvents pb_en As System.Windows.Forms.PictureBox
    Friend WithEvents pb_es As System.Windows.Forms.PictureBox
    Friend WithEvents pb_de As System.Windows.Forms.PictureBox
    Friend WithEvents txt_uitleg As System.Windows.Forms.TextBox
    Friend WithEvents pb_nl As System.Windows.Forms.PictureBox
    Friend WithEvents cmb_nl As System.Windows.Forms.ComboBox
    Friend WithEvents rb_nl As System.Windows.Forms.RadioButton
    Friend WithEvents Lbl_next_tab As System.Windows.Forms.Label
    Friend WithEvents Tab4 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pb_msg_nl As System.Windows.Forms.PictureBox
    Friend WithEvents pb_msg_es As System.Windows.Forms.PictureBox
    Friend WithEvents pb_msg_de As System.Windows.Forms.PictureBox
    Friend WithEvents pb_msg_el As System.Windows.Forms.PictureBox
    Friend WithEvents pb_msg_fr As System.Windows.Forms.PictureBox
    Friend WithEvents pb_msg_en As System.Windows.Forms.PictureBox
    Friend WithEvents rb_msg_fr As System.Windows.Forms.RadioButton
    Friend WithEvents rb_msg_en As System.Windows.Forms.RadioButton
    Friend WithEvents rb_msg_nl As System.Windows.Forms.RadioButton
    Friend WithEvents rb_msg_de As System.Windows.Forms.RadioButton
    Friend WithEvents rb_msg_es As System.Windows.Forms.RadioButton
    Friend WithEvents rb_msg_el As System.Windows.Forms.RadioButton
    Friend WithEvents rate_bar As System.Windows.Forms.HScrollBar
    Friend WithEvents Volume_bar As System.Windows.Forms.HScrollBar
    Friend WithEvents lbl_rate As System.Windows.Forms.Label
    Friend WithEvents Lbl_volume As System.Windows.Forms.Label
    Friend WithEvents grp_controls As System.Windows.Forms.GroupBox
    Friend WithEvents btn_test As System.Windows.Forms.Button
    Friend WithEvents pb_off_switch As System.Windows.Forms.PictureBox
    Friend WithEvents rb_off As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
End Namespace
