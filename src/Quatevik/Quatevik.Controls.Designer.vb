Namespace Quatevik
    Partial Class Quatevik
        Inherits System.Windows.Forms.Form

        Friend WithEvents red_base_0 As System.Windows.Forms.PictureBox
        Friend WithEvents black_base_3 As System.Windows.Forms.PictureBox
        Friend WithEvents black_base_2 As System.Windows.Forms.PictureBox
        Friend WithEvents black_base_1 As System.Windows.Forms.PictureBox
        Friend WithEvents black_base_0 As System.Windows.Forms.PictureBox
        Friend WithEvents pcb_arrow_down As System.Windows.Forms.PictureBox
        Friend WithEvents pcb_arrow_left As System.Windows.Forms.PictureBox
        Friend WithEvents pcb_arrow_up As System.Windows.Forms.PictureBox
        Friend WithEvents pcb_arrow_right As System.Windows.Forms.PictureBox
        Friend WithEvents black_home_2 As System.Windows.Forms.PictureBox
        Friend WithEvents black_home_1 As System.Windows.Forms.PictureBox
        Friend WithEvents black_home_0 As System.Windows.Forms.PictureBox
        Friend WithEvents black_home_3 As System.Windows.Forms.PictureBox
        Friend WithEvents red_home_3 As System.Windows.Forms.PictureBox
        Friend WithEvents red_home_0 As System.Windows.Forms.PictureBox
        Friend WithEvents red_home_1 As System.Windows.Forms.PictureBox
        Friend WithEvents red_home_2 As System.Windows.Forms.PictureBox
        Friend WithEvents blue_home_0 As System.Windows.Forms.PictureBox
        Friend WithEvents blue_home_2 As System.Windows.Forms.PictureBox
        Friend WithEvents blue_home_1 As System.Windows.Forms.PictureBox
        Friend WithEvents blue_home_3 As System.Windows.Forms.PictureBox
        Friend WithEvents green_home_2 As System.Windows.Forms.PictureBox
        Friend WithEvents green_home_1 As System.Windows.Forms.PictureBox
        Friend WithEvents green_home_0 As System.Windows.Forms.PictureBox
        Friend WithEvents green_home_3 As System.Windows.Forms.PictureBox
        Friend WithEvents pb_menu As System.Windows.Forms.PictureBox
        Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
        Friend WithEvents pb_dice As System.Windows.Forms.PictureBox
        Friend WithEvents grp_dice As System.Windows.Forms.GroupBox
        Friend WithEvents txt_dice_instruction As System.Windows.Forms.TextBox
        Friend WithEvents txt_dice_result As System.Windows.Forms.TextBox
        Friend WithEvents Timer As System.Windows.Forms.Timer
        Friend WithEvents lst_history As System.Windows.Forms.ListBox
        Friend WithEvents grp_speech As System.Windows.Forms.GroupBox
        Friend WithEvents chk_speech As System.Windows.Forms.CheckBox
        Friend WithEvents lbl_voice As System.Windows.Forms.Label
        Friend WithEvents focuskader As System.Windows.Forms.PictureBox
        Friend WithEvents Red0 As System.Windows.Forms.PictureBox
        Friend WithEvents Red1 As System.Windows.Forms.PictureBox
        Friend WithEvents Red2 As System.Windows.Forms.PictureBox
        Friend WithEvents Red3 As System.Windows.Forms.PictureBox
        Friend WithEvents Blue0 As System.Windows.Forms.PictureBox
        Friend WithEvents Blue1 As System.Windows.Forms.PictureBox
        Friend WithEvents Blue2 As System.Windows.Forms.PictureBox
        Friend WithEvents Blue3 As System.Windows.Forms.PictureBox
    End Class
End Namespace
