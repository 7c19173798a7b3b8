Public Module Quatevik_Doc_Const
    Public Const DIV_CLASS_Header As Integer = 0
    Public Const DIV_CLASS_Body As Integer = 1
    Public Const DIV_CLASS_Bottom As Integer = 2

    Public Const DIV_CLASS_Table As Integer = 4

    ''' <summary>
    ''' Default equals the Body class, the only class Quatevik_Div.Print renders.
    ''' </summary>
    Public Const DIV_CLASS_Default As Integer = 1
    Declare Function GetDeviceCaps Lib "gdi32" (ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer

End Module
