''' <summary>
''' Left-pads a number's text with zeros to a given length, e.g. (4, 7) gives "0007".
''' </summary>
Module SaveLoad
    Public Function DlinaStr(Dlina As Integer, StrB As Integer) As String
        Dim s1 As String
        s1 = CStr(StrB)
        Dim s2 As String
        s2 = ""
        For i = 1 To Dlina - s1.Length
            s2 = s2 + "0"
        Next
        DlinaStr = s2 + s1
    End Function
End Module
