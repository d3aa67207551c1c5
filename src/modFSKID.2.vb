Module modFSKID
    Public Sub Create_FSKID()
        Dim checksum As Integer

        'FSK ID parameters:
        '   max len: 9
        '   Ditlen: 22ms
        '   Low Freq: 1900 Hz
        '   High Freq: 2100 Hz
        '    Lead In Tones:
        '       Frequencies: 1500 Hz 300ms, 2100 Hz 100 ms, 1900 Hz 22 ms
        '   Lead Out Tone:
        '       Frequencies: 2100 Hz 88 ms

        'dit = mark(1900Hz), dah = space(2100Hz)
        ' --------------------------------------------------
        ' Lead in tones
        ' ---------------------------------------------------

        Sine(1500, 0.3 / (1 / GdClockFrequency))
        ' The sample count is seconds times GdClockFrequency. For example, 0.022 s at 11025 Hz is
        ' 242.55, rounded to 243 when passed as Integer.
        Sine(2100, 0.1 / (1 / GdClockFrequency))
        Sine(1900, 0.022 / (1 / GdClockFrequency))

        ' GsBits is only a log of the bits. The audio is already written to GBuffer by Fill_Bits.
        GsBits = ""               'list of mark and space for callsign and checksum
        Fill_Bits(74)             ' K = 74 Ascii
        GsBits = GsBits & ","     'callsign separator

        ' -------------------------
        'build marks/spaces - MYCALL
        ' ---------------------------
        For i As Integer = 0 To (GsMyCall.Length - 1)
            Dim s As String = GsMyCall.Substring(i, 1)
            Fill_Bits(Asc(s))
            ' The checksum is the XOR of each code minus 32. For example, "AB" gives 33 Xor 34 =
            ' 3, sent as 35. An empty call leaves it 0.
            If i = 0 Then checksum = Asc(s) - 32 Else checksum = checksum Xor (Asc(s) - 32)
            GsBits = GsBits & ","   'callsign separator
        Next

        'Checksum: XOR(MYCALL)+32
        'checksum is XOR of all the chars treated as numbers substract  - 32 and added to char ascii
        ' ---------------------------
        ' Add MYCALL Checksum
        ' ---------------------------
        Fill_Bits(33)             ' "!" = 33 Ascii
        GsBits = GsBits & ","     'callsign separator
        Fill_Bits(checksum + 32)    ' checksum is single ASCII char

        'space
        Sine(&H834, 0.088 / (1 / GdClockFrequency))

        'Babble code
        For i As Integer = 100 To 0 Step -5
            ' Twenty-one 1 ms steps fade the amplitude from 100 to 0 in steps of 5.
            Sine2(&H834, 0.001 / (1 / GdClockFrequency), i)
        Next
    End Sub

    Private Sub Fill_Bits(ByVal iData As Integer)
        Dim i, j As Integer 'ASCII paritytest, backspace='\',A=\25
        ' Six bits are sent least significant first. For example, "A" (65) becomes 33, sent as
        ' 1,0,0,0,0,1. Codes 32 to 95 fit in six bits.
        j = iData - 32           'add start bits 1 & 2 (  32 with using 5 bit Baudot)
        For i = 0 To 5           'for each of the bits
            If (j And CInt(Math.Pow(2, i))) Then      'pick out each bit
                Sine(1900, 0.022 / (1 / GdClockFrequency))  'if 1 mark-bit (dit 22 ms) 
                GsBits = GsBits & "1"                       'add to list of marks/spaces as "1" for logging purposes
            Else
                Sine(2100, 0.022 / (1 / GdClockFrequency))  'if 0 space-bit (dit 22 ms)
                GsBits = GsBits & "0"                       'add to list of marks/spaces as "0"
            End If
        Next
    End Sub

End Module
