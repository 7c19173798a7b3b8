''' <summary>
''' Pairs a string key with an integer value: ToString returns the key text and getValue returns the
''' number.
''' </summary>
Public Class KeyValue

    Protected sKey As String = ""
    Protected nValue As Integer = 0

    Public Overrides Function ToString() As String
        Return sKey
    End Function

    Public Function getValue() As Integer
        Return nValue
    End Function

    ''' <summary>
    ''' Being private, this constructor makes callers outside the class supply both key and value.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Sub New(sNKey As String, nNValue As Integer)
        sKey = sNKey
        nValue = nNValue
    End Sub


End Class
