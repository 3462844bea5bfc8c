''' <summary>
''' Holds the model name set by the Model form and a helper that zero-pads hexadecimal text.
''' </summary>
Module Module1
    Public strModel As String

    Public Function HexFix(ByVal val As Integer, ByVal digit As Integer) As String
        Dim answer As String
        answer = Hex(val)

        ' Pads but never truncates: HexFix(10, 4) gives "000A", while text already digit
        ' characters long or longer is returned unchanged.
        Do
            If Len(answer) >= digit Then Exit Do
            answer = "0" & answer

        Loop
        Return answer
    End Function

End Module
