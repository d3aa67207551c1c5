Module modCWID
    Private MiY, MiDitLen As Integer
    Private MiLastPlayPos As Integer
    Private MiAmplitude As Integer = 0
    Private MdF As Double
    Private cwData(0 To 90) As String

    Public Sub Send_CW(ByVal sText As String, ByVal iWPM As Integer, ByVal iFreq As Integer, ByVal iShape As Integer)
        Dim i, j As Integer
        Dim sArray As String
        Ascii_To_CW()

        ' The leading space makes the output start with a silent gap. Upper-casing is needed
        ' because the table holds only upper-case codes.
        sText = " " & UCase(sText)
        ' A dit lasts 1.2 s divided by WPM, counted in 11025 Hz samples. For example, 20 WPM gives
        ' 661.5, which is stored as 662.
        MiDitLen = 11025 / (iWPM / 1.2)       'set dit length in samples
        ' For example, 800 Hz gives 2π·800/11025 ≈ 0.456 radians per sample.
        MdF = (2 * Math.PI * iFreq) / 11025   'frequency increment in radians

        ' MiY keeps running across every element of the message, so the tone phase never jumps
        ' between dits, dahs and gaps.
        MiY = 0                           'global includes radian count
        For i = 0 To (sText.Length - 1)   'for each character in CW text
            j = Asc(sText.Substring(i, 1))      'get the Ascii value
            If j = 32 Then                      'if its a space
                Send_Space(2)                   'send it
            Else
                ' Characters with no pattern give an empty string, so only the gap after them is
                ' sent.
                sArray = If(j <= 90, cwData(j), "") 'get CW version of character from array
                For k As Integer = 0 To (sArray.Length - 1)   'for each dit or dah in the char
                    ' Each digit is the element length in dits: 1 for a dit, 3 for a dah.
                    Send_CW_Dit_Dah(Val(sArray.Substring(k, 1)), iShape) 'add to audio buffer
                Next
            End If
            Send_Space(2)                     'send space after each character
        Next
    End Sub

    ''' <summary>
    ''' MiAmplitude is zero between elements, so this writes silence at the 127 midpoint. The loop
    ''' is inclusive, giving MiDitLen*iLen+1 samples.
    ''' </summary>
    Private Sub Send_Space(ByVal iLen As Integer)
        For i As Integer = 0 To MiDitLen * iLen     'for the dits and spaces total time
            GBuffer(GiOffset) = Math.Sin(MdF * MiY) * MiAmplitude + 127
            GiOffset += 1                           'increment pointer
            MiY += 1                                'add to radian count
        Next
    End Sub

    Private Sub Send_CW_Dit_Dah(ByVal iLen As Integer, ByVal iShape As Integer)
        Dim i, iTime As Integer
        ' The ramp stops at the first amplitude of &H5A (90) or more. For example, iShape 3 gives
        ' 30 samples of rise.
        Do
            GBuffer(GiOffset) = Math.Sin(MdF * MiY) * MiAmplitude + 127
            GiOffset += 1
            MiY += 1
            MiAmplitude = MiAmplitude + iShape        'increment amplitude (shapes the envelope of tone)
        Loop While MiAmplitude < &H5A                 'until full power

        iTime = iLen * MiDitLen                       'start of dit or dah at full power
        For i = 0 To iTime
            GBuffer(GiOffset) = Math.Sin(MdF * MiY) * MiAmplitude + 127
            GiOffset += 1
            MiY += 1
        Next

        ' The fall takes off the same steps that the rise added, so MiAmplitude ends at exactly
        ' zero, which Send_Space relies on for silence.
        Do
            GBuffer(GiOffset) = Math.Sin(MdF * MiY) * MiAmplitude + 127   'decrement amplitude
            GiOffset += 1
            MiY += 1
            MiAmplitude = MiAmplitude - iShape
        Loop While MiAmplitude > 0    'until tone silent

        ' This inclusive loop writes MiDitLen+1 samples at zero amplitude.
        For i = 0 To MiDitLen         'end with a dit length to produce a one dit gap
            GBuffer(GiOffset) = Math.Sin(MdF * MiY) * MiAmplitude + 127
            GiOffset += 1
            MiY += 1
        Next
    End Sub

    ''' <summary>
    ''' The table is rebuilt on every Send_CW call. Unset entries stay empty strings.
    ''' </summary>
    Private Sub Ascii_To_CW()
        'arrayed CW character patterns for Ascii characters 0 to 90
        'dits are value "1", dahs "3"
        For i As Integer = 0 To 90              'initialise (some not used)
            cwData(i) = ""
        Next
        cwData(44) = "331133"   'Ascii ","
        cwData(45) = "311113"   '"-"
        cwData(46) = "131313"   '"."
        cwData(47) = "31131"    '"/
        cwData(48) = "33333"    'Ascii "0"
        cwData(49) = "13333"    '"1"
        cwData(50) = "11333"    '"2"
        cwData(51) = "11133"    '"3"
        cwData(52) = "11113"    '"4"
        cwData(53) = "11111"    '"5"
        cwData(54) = "31111"    '"6"
        cwData(55) = "33111"    '"7"
        cwData(56) = "33311"    '"8"
        cwData(57) = "33331"    'Ascii "9"
        cwData(61) = "31113"    '"="
        cwData(63) = "113311"   '"?"
        cwData(65) = "13"       'Ascii "A"
        cwData(66) = "3111"     '"B"
        cwData(67) = "3131"     '"C"
        cwData(68) = "311"      '"D"
        cwData(69) = "1"        '"E"
        cwData(70) = "1131"     '"F"
        cwData(71) = "331"      '"G"
        cwData(72) = "1111"     '"H"
        cwData(73) = "11"       '"I"
        cwData(74) = "1333"     '"J"
        cwData(75) = "313"      '"K"
        cwData(76) = "1311"     '"L"
        cwData(77) = "33"       '"M"
        cwData(78) = "31"       '"N"
        cwData(79) = "333"      '"O"
        cwData(80) = "1331"     '"P"
        cwData(81) = "3313"     '"Q"
        cwData(82) = "131"      '"R"
        cwData(83) = "111"      '"S"
        cwData(84) = "3"        '"T"
        cwData(85) = "113"      '"U"
        cwData(86) = "1113"     '"V"
        cwData(87) = "133"      '"W"
        cwData(88) = "3113"     '"X"
        cwData(89) = "3133"     '"Y"
        cwData(90) = "3311"     '"Z"
    End Sub

End Module
