Namespace Quatevik.DTB
Public Class Quatevik_DTB_CODE_MAKER_DOCX

End Class
End Namespace
