''' <summary>
''' Maps a mode index to a minimum beacon cycle value.
''' </summary>
Module modModeFrameTime

    Public Function fnBeaconMinTime(iMode As Integer) As Integer
        Dim i As Integer

        ' times are allowing small gap between beacon cycles
        Select Case iMode
            Case 0
                i = 8
            Case 1
                i = 12
            Case 2
                i = 12
            Case 3
                i = 24
            Case 4
                i = 36
            Case 5
                i = 72
            Case 6
                i = 114
            Case 7
                i = 58
            Case 8
                i = 110
            Case 9
                i = 71
            Case 10
                i = 269
            Case 11
                i = 126
            Case 12
                i = 187
            Case 13
                i = 248
        End Select

        ' Adds a fixed 12 to the table value, so mode 3 gives 36. An index outside 0 to 13 leaves
        ' i at 0 and returns 12.
        fnBeaconMinTime = i + 12
    End Function

End Module
