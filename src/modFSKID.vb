''' <summary>
''' Appends an FSK callsign identifier to GBuffer through Sine and Sine2. It sends lead-in tones, a
''' sync value, each GsMyCall character, a stop value and an XOR checksum. Fill_Bits sends each
''' value as six tones of about 22 ms, and a 2100 Hz tail fades the identifier out. GsBits records
''' the sent bits as text, with commas between values.
''' </summary>
Module modFSKID

    Public Sub Create_FSKID()

        ' Add 0.3 secs of 1500Hz tone before FSKID
        Sine(1500, CType(0.3 / (1 / GdClockFrequency), Integer))

        ' Add 0.1 secs of 2100Hz tone before FSKID
        Sine(2100, CType(0.1 / (1 / GdClockFrequency), Integer))

        Sine(1900, CType(0.022 / (1 / GdClockFrequency), Integer))

        GsBits = ""
        ' Sync
        Fill_Bits(32 + 42)

        GsBits = GsBits & ","
        ' FSKID
        Dim Checksum As Integer
        For i As Integer = 0 To GsMyCall.Length - 1
            ' Start
            Dim s As String = GsMyCall.Substring(i, 1)
            Fill_Bits(Asc(s))
            If i = 0 Then
                Checksum = Asc(s) - 32
            Else
                ' Arithmetic binds tighter than Xor, so each character contributes Asc − 32; for
                ' AB the checksum is 33 Xor 34 = 3. An empty callsign leaves it 0.
                Checksum = Checksum Xor Asc(s) - 32
            End If
            GsBits = GsBits & ","
        Next

        ' Stop
        Fill_Bits(32 + 1)
        GsBits = GsBits & ","

        ' Checksum
        Fill_Bits(Checksum + 32)

        ' Add 0.088 secs of 2100 Hz tone After FSKID
        Sine(2100, CType(0.088 / (1 / GdClockFrequency), Integer))

        ' Ramp down the 2100Hz tone
        For i As Integer = 100 To 0 Step -5
            ' Twenty-one steps of about 11 samples each lower the amplitude from 100 to 0 in
            ' fives.
            Sine2(2100, CType(0.001 / (1 / GdClockFrequency), Integer), i)
        Next

    End Sub

    ''' <summary>
    ''' Sends the low six bits of iData − 32, least significant first, so characters 32 to 95 map to
    ''' 0 to 63. For example, sync value 42 goes out as 010101.
    ''' </summary>
    Private Sub Fill_Bits(ByVal iData As Integer)

        iData = iData - 32
        For i As Integer = 0 To 5
            If (iData And CType(Math.Pow(2, i), Integer)) Then
                Sine(1900, CType(0.022 / (1 / GdClockFrequency), Integer))  ' 1900 = 1
                GsBits = GsBits & "1"
            Else
                Sine(2100, CType(0.022 / (1 / GdClockFrequency), Integer))  ' 2100 = 0
                GsBits = GsBits & "0"
            End If
        Next

    End Sub

End Module
