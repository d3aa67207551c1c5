''' <summary>
''' Renders text as Morse code into the shared GBuffer at GiOffset, as 8-bit samples centred on 127
''' at 11025 samples per second. Send_CW rebuilds the character table, then writes each character as
''' dit and dah elements. Each element is a sine burst with linear amplitude ramps, and silent gaps
''' measured in dit lengths separate the elements. The sample counter MiY and the amplitude live in
''' module fields, so the tone keeps its phase across elements and gaps.
''' </summary>
Module modCWID

    Const GpiPi = Math.PI
    Private MiY As Integer
    Private MdF As Double
    ''' <summary>
    ''' Samples per dit; a dah's steady part uses three times this many.
    ''' </summary>
    Private MiDitLen As Integer
    ''' <summary>
    ''' Every element raises and lowers this by the same number of equal steps, so it always returns
    ''' to exactly 0 and gaps are pure 127 samples.
    ''' </summary>
    Private MiAmplitude As Integer = 0
    ''' <summary>
    ''' Indexed by character code 0 to 90; characters with no code keep an empty string and send
    ''' only the trailing gap, as do codes above 90.
    ''' </summary>
    Dim cwData(90) As String
    Dim MiLastPlayPos As Integer

#Region "Send CW Identification"

    ''' <summary>
    ''' iShape is the amplitude step per sample in both ramps and must be positive, otherwise the
    ''' ramp loops never reach their limits.
    ''' </summary>
    Public Sub Send_CW(ByVal sText As String, ByVal iWPM As Integer, ByVal iFreq As Integer, ByVal iShape As Integer)

        Ascii_To_CW()
        ' The leading space makes the transmission open with silence, and upper-casing maps
        ' letters onto table entries 65 to 90.
        sText = " " & UCase(sText)

        ' A dit lasts 1.2/WPM seconds, so at 20 WPM this is 11025 × 0.06 = 661.5 samples, which
        ' the conversion rounds to 662.
        MiDitLen = CType(GiSamplingRate / (iWPM / 1.2), Integer)
        ' Radians advanced per sample, so MdF × MiY stays one continuous sine across elements and
        ' gaps.
        MdF = 2 * GpiPi * iFreq / GiSamplingRate
        MiY = 0

        For i As Integer = 0 To sText.Length - 1
            Dim iChar As Integer = Asc(sText.Substring(i, 1))
            ' Word space: these 2 dits, the trailing 2 below and the previous character's 3-dit
            ' gap add up to 7 dits.
            If iChar = 32 Then
                ' space
                Send_Space(2)
            Else
                ' Lookup CW for particular character
                Dim sCode As String = If(iChar <= 90, cwData(iChar), "")
                ' Process Dits and Dahs
                For j As Integer = 0 To sCode.Length - 1
                    ' Val turns the digit into 1 or 3, the element's steady length in dits.
                    Send_CW_Dit_Dah(Val(sCode.Substring(j, 1)), iShape)
                Next
            End If
            ' Send trailing space
            Send_Space(2)
        Next

    End Sub

#End Region

#Region "Send Space"

    ''' <summary>
    ''' Writes MiDitLen × iLen + 1 samples at the current amplitude, which is 0 between elements, so
    ''' all of them are 127.
    ''' </summary>
    Private Sub Send_Space(ByVal iLen As Integer)

        For i As Integer = 0 To MiDitLen * iLen
            GBuffer(GiOffset) = CType(Math.Sin(MdF * MiY) * MiAmplitude + 127, Byte)
            GiOffset += 1
            MiY += 1
        Next

    End Sub

#End Region

#Region "Send CW Dit/Dah"

    ''' <summary>
    ''' Writes a ramp up, a steady part of iLen × MiDitLen + 1 samples, a ramp down and then a
    ''' one-dit gap. With iShape 5 each ramp takes 18 samples. A step that does not divide 90 peaks
    ''' a little above 90 but still ends at 0.
    ''' </summary>
    Private Sub Send_CW_Dit_Dah(ByVal iLen As Integer, ByVal iShape As Integer)
        ' ramp up
        Do
            GBuffer(GiOffset) = CType(Math.Sin(MdF * MiY) * MiAmplitude + 127, Byte)
            GiOffset += 1
            MiY += 1
            MiAmplitude += iShape
        Loop Until MiAmplitude >= 90

        ' middle
        Dim i As Integer
        For i = 0 To iLen * MiDitLen
            GBuffer(GiOffset) = CType(Math.Sin(MdF * MiY) * MiAmplitude + 127, Byte)
            GiOffset += 1
            MiY += 1
        Next

        ' ramp down
        Do
            GBuffer(GiOffset) = CType(Math.Sin(MdF * MiY) * MiAmplitude + 127, Byte)
            GiOffset += 1
            MiY += 1
            MiAmplitude -= iShape
        Loop Until MiAmplitude <= 0

        ' One-dit gap after every element; with the trailing 2-dit space in Send_CW this gives the
        ' 3-dit gap between characters.
        For i = 0 To MiDitLen
            GBuffer(GiOffset) = CType(Math.Sin(MdF * MiY) * MiAmplitude + 127, Byte)
            GiOffset += 1
            MiY += 1
        Next
    End Sub

#End Region

#Region "Convert ASCII to CW"

    Private Sub Ascii_To_CW()

        ' The table is cleared and refilled on each Send_CW call, so all unset codes stay empty.
        For i As Integer = 0 To 90
            cwData(i) = ""
        Next

        ' 1 represents a dot
        ' 3 represents a dash

        ' ASCII 44 ,
        cwData(44) = "331133"
        ' ASCII 45 -
        cwData(45) = "311113"
        ' ASCII 46 .
        cwData(46) = "131313"
        ' ASCII 47 /
        cwData(47) = "31131"

        ' ASCII 48 0
        cwData(48) = "33333"
        ' ASCII 49 1
        cwData(49) = "13333"
        ' ASCII 50 2
        cwData(50) = "11333"
        ' ASCII 51 3
        cwData(51) = "11133"
        ' ASCII 52 4
        cwData(52) = "11113"
        ' ASCII 53 5
        cwData(53) = "11111"
        ' ASCII 54 6
        cwData(54) = "31111"
        ' ASCII 55 7
        cwData(55) = "33111"
        ' ASCII 56 8
        cwData(56) = "33311"
        ' ASCII 57 9
        cwData(57) = "33331"

        ' ASCII 61 =
        cwData(61) = "31113"

        ' ASCII 63 ?
        cwData(63) = "113311"

        ' ASCII 65 A
        cwData(65) = "13"
        ' ASCII 66 B
        cwData(66) = "3111"
        ' ASCII 67 C
        cwData(67) = "3131"
        ' ASCII 68 D
        cwData(68) = "311"
        ' ASCII 69 E
        cwData(69) = "1"
        ' ASCII 70 F
        cwData(70) = "1131"
        ' ASCII 71 G
        cwData(71) = "331"
        ' ASCII 72 H
        cwData(72) = "1111"
        ' ASCII 73 I
        cwData(73) = "11"
        ' ASCII 74 J
        cwData(74) = "1333"
        ' ASCII 75 K
        cwData(75) = "313"
        ' ASCII 76 L
        cwData(76) = "1311"
        ' ASCII 77 M
        cwData(77) = "33"
        ' ASCII 78 N
        cwData(78) = "31"
        ' ASCII 79 O
        cwData(79) = "333"
        ' ASCII 80 P
        cwData(80) = "1331"
        ' ASCII 81 Q
        cwData(81) = "3313"
        ' ASCII 82 R
        cwData(82) = "131"
        ' ASCII 83 S
        cwData(83) = "111"
        ' ASCII 84 T
        cwData(84) = "3"
        ' ASCII 85 U
        cwData(85) = "113"
        ' ASCII 86 V
        cwData(86) = "1113"
        ' ASCII 87 W
        cwData(87) = "133"
        ' ASCII 88 X
        cwData(88) = "3113"
        ' ASCII 89 Y
        cwData(89) = "3133"
        ' ASCII 90 Z
        cwData(90) = "3311"

    End Sub

#End Region

End Module
