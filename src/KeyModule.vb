''' <summary>
''' Hides a string by padding it with random digits, and recovers it by reversing that layout:
''' CCScramble writes, for each character, a count n (1–9), then n random filler digits, then the
''' character; CCUnscramble reads a count, skips that many fillers and keeps the next character.
''' </summary>
Module KeyModule

    Public Function RndInt(ByVal Max As Integer) As Integer
        ' Rnd() lies in [0,1), so the result runs from 1 to Max; for Max 9 the result is never 0.
        Return CType(Int(Max * Rnd() + 1), Integer)
    End Function

    Public Function CCScramble(ByVal CCNumber As String) As String

        Dim n As Integer
        Dim SCCN As String = ""

        For i As Integer = 1 To Len(CCNumber)
            n = RndInt(9)
            ' For example, "7" with n=3 may become "3" + "482" + "7".
            SCCN += Chr(Asc("0") + n)
            For x As Integer = 1 To n
                Dim c As String = Chr(Asc("0") + RndInt(9)).ToString
                SCCN += c
            Next
            SCCN += Mid(CCNumber, i, 1)
        Next

        Return SCCN

    End Function

    Public Function CCUnscramble(ByVal SCCN As String) As String

        Dim CCNumber As String = ""
        Dim qty As Integer

        qty = -1

        For i As Integer = 1 To Len(SCCN)
            If qty = -1 Then
                qty = GetInteger(Mid(SCCN, i, 1))
            Else
                ' After a count n is read, qty counts down past the n fillers, and the character
                ' that follows them is kept.
                If qty = 0 Then
                    CCNumber += Mid(SCCN, i, 1)
                    qty = -1
                Else
                    qty -= 1
                End If
            End If
        Next

        Return CCNumber

    End Function

End Module
