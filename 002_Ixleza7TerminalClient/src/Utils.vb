''' <summary>
''' Encodes text under a key as dot-terminated products of character codes, with each character then
''' shifted by 10. DeCrypt reverses EnCrypt's steps in the opposite order and needs the same key.
''' </summary>
Public Class Utils
    Public Shared Function EnCrypt(ByVal Key As String, ByVal Data As String) As String
        Dim strEncrypted As String = ""
        Dim lStrLen As Integer
        For lStrLen = 1 To Len(Data)
            Dim lVal1 As Long = Asc(Mid(Data, lStrLen, 1))
            Dim i As Integer
            For i = 1 To Len(Key)
                lVal1 = lVal1 * Asc(Mid(Key, i, 1))
            Next i
            ' For example, Data "A" (65) with Key "B" (66) yields "4290."; every number ends with
            ' a dot, including the last one.
            strEncrypted = strEncrypted & lVal1 & "."
        Next lStrLen

        'Pretypovanie korekcia
        Dim PomStr As String = ""
        For lStrLen = 1 To Len(strEncrypted)
            ' Adds 10 to each character code; DeCrypt subtracts 10 before parsing the numbers.
            PomStr = PomStr & Chr(Asc(Mid(strEncrypted, lStrLen, 1)) + 10)
        Next
        strEncrypted = PomStr

        Return strEncrypted

    End Function

    Public Shared Function DeCrypt(ByVal Key As String, ByVal Data As String) As String
        Dim strDeCrypted As String = ""
        Dim lIdx As Integer

        'Pretypovanie korekcia
        Dim PomStr As String = ""
        Dim Pom2Str As String = ""
        For lIdx = 1 To Len(Data)
            PomStr = PomStr & Chr(Asc(Mid(Data, lIdx, 1)) - 10)
        Next
        Pom2Str = Pom2Str & PomStr
        Data = Pom2Str

        Dim lPka As Array = Split(Data, ".")
        ' Stops at Length - 2 to skip the empty piece after the trailing dot.
        For lIdx = 0 To lPka.Length - 2
            Dim lVal1 As Long = Val(lPka(lIdx))
            Dim i As Integer
            For i = 1 To Len(Key)
                ' Each division is exact, because the value was formed by multiplying by these
                ' same key codes.
                lVal1 = lVal1 / Asc(Mid(Key, i, 1))
            Next i
            strDeCrypted = strDeCrypted + Chr(lVal1)
        Next lIdx

        Return strDeCrypted

    End Function

End Class
