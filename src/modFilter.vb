''' <summary>
''' Smooths an integer array in place with a five-point moving average and writes each result to the
''' middle point of its window.
''' </summary>
Module modFilter

    ' New Filter for BMP - uses 5 point averaging for resultant pixels (RGB values)
    Public Function fnFilterBytes(bytesIN As Integer()) As Integer()
        ReDim fnFilterBytes(bytesIN.Length)
        Dim a, b, c, d, e As Integer

        ' Loop around, 5 point averaging
        For i As Integer = 0 To bytesIN.Length - 5
            ' Results overwrite bytesIN, so later windows mix in already-smoothed values. For
            ' example, 10,20,30,40,50 puts 30 at index 2. Each average must fit a Byte, and arrays
            ' shorter than five skip the loop.
            a = bytesIN(i)
            b = bytesIN(i + 1)
            c = bytesIN(i + 2)
            d = bytesIN(i + 3)
            e = bytesIN(i + 4)
            ' Assign result back to latest point
            bytesIN(i + 2) = CType(((a + b + c + d + e) / 5), Byte)
        Next

    End Function

End Module
