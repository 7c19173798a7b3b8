Namespace Quatevik
Partial Class Quatevik
    Inherits System.Windows.Forms.Form

    Friend WithEvents c0 As System.Windows.Forms.PictureBox
    Friend WithEvents c1 As System.Windows.Forms.PictureBox
    Friend WithEvents c2 As System.Windows.Forms.PictureBox
    Friend WithEvents c6 As System.Windows.Forms.PictureBox
    Friend WithEvents c4 As System.Windows.Forms.PictureBox
    Friend WithEvents c5 As System.Windows.Forms.PictureBox
    Friend WithEvents c3 As System.Windows.Forms.PictureBox
    Friend WithEvents c9 As System.Windows.Forms.PictureBox
    Friend WithEvents c8 As System.Windows.Forms.PictureBox
    Friend WithEvents c7 As System.Windows.Forms.PictureBox
    Friend WithEvents c10 As System.Windows.Forms.PictureBox
    Friend WithEvents c11 As System.Windows.Forms.PictureBox
    Friend WithEvents c12 As System.Windows.Forms.PictureBox
    Friend WithEvents mr_quatevik As System.Windows.Forms.PictureBox
    Friend WithEvents c15 As System.Windows.Forms.PictureBox
    Friend WithEvents c14 As System.Windows.Forms.PictureBox
    Friend WithEvents c13 As System.Windows.Forms.PictureBox
    Friend WithEvents c16 As System.Windows.Forms.PictureBox
    Friend WithEvents c19 As System.Windows.Forms.PictureBox
    Friend WithEvents c18 As System.Windows.Forms.PictureBox
    Friend WithEvents c17 As System.Windows.Forms.PictureBox
    Friend WithEvents c20 As System.Windows.Forms.PictureBox
    Friend WithEvents c21 As System.Windows.Forms.PictureBox
    Friend WithEvents c22 As System.Windows.Forms.PictureBox
    Friend WithEvents c25 As System.Windows.Forms.PictureBox
    Friend WithEvents c24 As System.Windows.Forms.PictureBox
    Friend WithEvents c23 As System.Windows.Forms.PictureBox
    Friend WithEvents c26 As System.Windows.Forms.PictureBox
    Friend WithEvents c30 As System.Windows.Forms.PictureBox
    Friend WithEvents c27 As System.Windows.Forms.PictureBox
    Friend WithEvents c28 As System.Windows.Forms.PictureBox
    Friend WithEvents c29 As System.Windows.Forms.PictureBox
    Friend WithEvents c31 As System.Windows.Forms.PictureBox
    Friend WithEvents c32 As System.Windows.Forms.PictureBox
    Friend WithEvents c36 As System.Windows.Forms.PictureBox
    Friend WithEvents c33 As System.Windows.Forms.PictureBox
    Friend WithEvents c34 As System.Windows.Forms.PictureBox
    Friend WithEvents c35 As System.Windows.Forms.PictureBox
    Friend WithEvents c39 As System.Windows.Forms.PictureBox
    Friend WithEvents c37 As System.Windows.Forms.PictureBox
    Friend WithEvents c38 As System.Windows.Forms.PictureBox
    Friend WithEvents blue_base_1 As System.Windows.Forms.PictureBox
    Friend WithEvents blue_base_0 As System.Windows.Forms.PictureBox
    Friend WithEvents blue_base_3 As System.Windows.Forms.PictureBox
    Friend WithEvents blue_base_2 As System.Windows.Forms.PictureBox
    Friend WithEvents green_base_3 As System.Windows.Forms.PictureBox
    Friend WithEvents green_base_2 As System.Windows.Forms.PictureBox
    Friend WithEvents green_base_1 As System.Windows.Forms.PictureBox
    Friend WithEvents green_base_0 As System.Windows.Forms.PictureBox
    Friend WithEvents red_base_3 As System.Windows.Forms.PictureBox
    Friend WithEvents red_base_2 As System.Windows.Forms.PictureBox
    Friend WithEvents red_base_1 As System.Windows.Forms.PictureBox
End Class
End Namespace
