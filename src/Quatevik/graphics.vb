' Declares the graphics class with no members, so its instances carry no state or behavior.
Namespace Quatevik
Public Class graphics

End Class
End Namespace
