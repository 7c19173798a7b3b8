''' <summary>
''' Holds one cell as text. The typed getters parse that text on every call, and nothing converted
''' is stored.
''' </summary>
Public Class Quatevik_Data_Cell
    Protected sContent As String
    ' 3, Identifiant technique (obligatoire, numérique strict, unique) / 8, Identifiant Technique (non numérique)

    ' 5, Nombre utilisant le séparateur décimal de l'os + facultativement la notation scientifique mais n'utilisant pas le séparateur des milliers ou 7, Nombre utilisant le séparateur décimal de l'os  ( Exemples: 1000 / 1000.2 / -255.33 ) ( séparateur décimal +  Notation exponentielle anglosaxone facultative)
    ' 3, Numériques (utilisés par les colonnes d'"id" dans l'éditeur -- entier)
    Protected nType As Integer

    Public Function setValue(ByVal sValue As String) As Boolean
        sContent = sValue

        setValue = True
    End Function

    Public Function setType(ByVal nType As Integer) As Boolean
        setType = False

        ' Only types 8, 3, 5 and 7 are kept; any other value leaves the current type unchanged.
        If nType = 8 Then setType = True
        If nType = 3 Then setType = True
        If nType = 5 Then setType = True
        If nType = 7 Then setType = True

        If setType Then Me.nType = nType
    End Function

    Public Function getBoolean() As Int32
        Dim vBoolean As Boolean

        ' The result is Int32, so True becomes -1 and False becomes 0. Text that is not True or
        ' False counts as true only when NoSpace gives "1".
        If Boolean.TryParse(sContent, vBoolean) Then
            getBoolean = vBoolean
        Else
            If Quatevik_Tools.NoSpace(sContent) = "1" Then
                getBoolean = True
            Else
                getBoolean = False
            End If
        End If
    End Function

    Public Function getString() As String
        getString = sContent
    End Function

    Public Function getInteger() As Integer
        Dim iInteger As Integer

        ' Unparsable or out-of-range text gives 0, which cannot be told apart from a real 0.
        If Integer.TryParse(sContent, iInteger) Then
            getInteger = iInteger
        Else
            getInteger = 0
        End If
    End Function

    Public Function getLong() As Long
        Dim lLong As Long

        If Long.TryParse(sContent, lLong) Then
            getLong = lLong
        Else
            getLong = 0
        End If
    End Function

    Public Function getDouble() As Double
        Dim vDouble As Double

        ' Failure gives NaN, and NaN = NaN is false, so test it with Double.IsNaN. Parsing follows
        ' the current culture's decimal separator.
        If Double.TryParse(sContent, vDouble) Then
            getDouble = vDouble
        Else
            getDouble = Double.NaN
        End If
    End Function

    Public Function getMyType() As Integer
        '8, Chaîne avec les types 5,7 et 3 testés

        getMyType = Me.nType
    End Function

    Public Overrides Function ToString() As String
        ToString = sContent
    End Function


#Region "CONSTRUCTOR"
    ''' <summary>
    ''' A new cell starts as empty text with type 8.
    ''' </summary>
    Public Sub New()
        sContent = ""
        nType = 8
    End Sub

    Public Sub New(ByVal sValue As String)
        Me.New()

        setValue(sValue)
    End Sub

#End Region

End Class
