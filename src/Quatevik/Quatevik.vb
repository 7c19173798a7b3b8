' Declares the controls of a Windows Forms window (picture boxes, labels, text boxes and buttons),
' plus a loading flag and a speech synthesizer field, as one part of a partial form class.
Imports System.IO.Ports
Imports System.Speech.Synthesis
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

Namespace Quatevik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Quatevik
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Green0 to Green3 and Black0 to Black3 are two sets of four picture boxes; WithEvents lets
    ''' handlers elsewhere in the class bind to their events through Handles clauses.
    ''' </summary>
    Friend WithEvents Green0 As System.Windows.Forms.PictureBox
    Friend WithEvents Green1 As System.Windows.Forms.PictureBox
    Friend WithEvents Green2 As System.Windows.Forms.PictureBox
    Friend WithEvents Green3 As System.Windows.Forms.PictureBox
    Friend WithEvents Black0 As System.Windows.Forms.PictureBox
    Friend WithEvents Black1 As System.Windows.Forms.PictureBox
    Friend WithEvents Black2 As System.Windows.Forms.PictureBox
    Friend WithEvents Black3 As System.Windows.Forms.PictureBox
    Friend WithEvents pb_flag As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_actions As System.Windows.Forms.Label
    Friend WithEvents lbl_help As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_voice As System.Windows.Forms.TextBox
    Friend WithEvents txt_language As System.Windows.Forms.TextBox
    Friend WithEvents btn_test As System.Windows.Forms.Button
    Friend WithEvents btn_clear As System.Windows.Forms.Button
    Friend WithEvents pb_bullet As System.Windows.Forms.PictureBox
    Friend WithEvents pb_speech As System.Windows.Forms.PictureBox

#Region "Variables"
    ''' <summary>
    ''' This Boolean field starts as False until code sets it.
    ''' </summary>
    Dim FormisLoading As Boolean

    ''' <summary>
    ''' Holds Nothing until an instance is assigned, so calling a member on it before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim synthVoice As SpeechSynthesizer

#End Region

End Class
End Namespace
