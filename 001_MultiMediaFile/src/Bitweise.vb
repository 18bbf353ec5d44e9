''' <summary>
''' Performs a logical right shift on Integers, filling the vacated high bits with zeros instead of
''' copies of the sign bit.
''' </summary>
Class Bitweise
    Shared Function RechtsOhne(ByVal val As Integer, ByVal n As Int16) As Integer
        If val < 0 Then
            Dim offset As Integer = 0
            ' Offset sums the top n bits, which the arithmetic shift below fills with ones for
            ' negative values.
            For p As Integer = 31 To 32 - n Step -1
                offset += 1 << p
            Next
            ' Subtracting offset clears those bits; for example, -2 shifted by 1 gives -1, minus
            ' Integer.MinValue, giving 2147483647.
            Return Math.Abs((val >> n) - offset)
        Else
            Return val >> n
        End If
    End Function
End Class
