Module conversioni_matematiche

    ''' <summary>
    ''' Returns the lowest Digits bits of Value as Digits characters "0" or "1", the most
    ''' significant first: Dec2Bin(17, 5) = "10001".
    ''' </summary>
    Public Function Dec2Bin(ByVal Value As Integer, ByVal Digits As Short) As String
        Dim Binary As String = ""
        Dim idx As Short

        For idx = Digits - 1 To 0 Step -1
            Binary = Binary & ((Value >> idx) And 1)
        Next

        Return Binary
    End Function

End Module
