Imports System.Runtime.InteropServices
Imports System

Public Class PlayWavSound
   
    'Handles the wave device and Microsoft API calls.
    'In this project, I'm only handling one device at a time.
    'However, it would be fairly easy to modify this to handle many
    'sound/wave devices via an array.

    'a bit of code to retrieve audio device information


    Const WAVE_MAPPER As Long = -1&
    Const WAVE_FORMAT_PCM As Integer = &H1

    ''' <summary>
    ''' Tells waveOutOpen that dwCallback is a function to call with MM_WOM_OPEN, MM_WOM_DONE and
    ''' MM_WOM_CLOSE.
    ''' </summary>
    Const CALLBACK_FUNCTION As Integer = &H30000 '0X30000= 196608


    Const WHDR_DONE As Integer = &H1
    Const WHDR_PREPARED As Integer = &H2
    Const WHDR_BEGINLOOP As Integer = &H4
    Const WHDR_ENDLOOP As Integer = &H8
    Const WHDR_INQUEUE As Integer = &H10

    'Windows Multimedia system generated messages
    Const MM_WOM_OPEN As Integer = &H3BB 'WOM means Wave Out Message
    Const MM_WOM_CLOSE As Integer = &H3BC
    Const MM_WOM_DONE As Integer = &H3BD

    Const WOM_OPEN As Integer = MM_WOM_OPEN
    Const WOM_CLOSE As Integer = MM_WOM_CLOSE
    Const WOM_DONE As Integer = MM_WOM_DONE


    'error codes stuff
    Const MMSYSERR_BASE As Integer = 0
    Const MMSYSERR_NOERROR As Integer = 0 ' no error
    Const MMSYSERR_ERROR As Integer = (MMSYSERR_BASE + 1) ' unspecified error
    Const MMSYSERR_BADDEVICEID As Integer = (MMSYSERR_BASE + 2) ' device ID out of range
    Const MMSYSERR_NOTENABLED As Integer = (MMSYSERR_BASE + 3) ' driver failed enable
    Const MMSYSERR_ALLOCATED As Integer = (MMSYSERR_BASE + 4) ' device already allocated
    Const MMSYSERR_INVALHANDLE As Integer = (MMSYSERR_BASE + 5) ' device handle is invalid
    Const MMSYSERR_NODRIVER As Integer = (MMSYSERR_BASE + 6) ' no device driver present
    Const MMSYSERR_NOMEM As Integer = (MMSYSERR_BASE + 7) ' memory allocation error
    Const MMSYSERR_NOTSUPPORTED As Integer = (MMSYSERR_BASE + 8) ' function isn't supported ' error values
    Const MMSYSERR_BADERRNUM As Integer = (MMSYSERR_BASE + 9) ' error value out of range
    Const MMSYSERR_INVALFLAG As Integer = (MMSYSERR_BASE + 10) ' invalid flag passed
    Const MMSYSERR_INVALPARAM As Integer = (MMSYSERR_BASE + 11) ' invalid parameter passed
    Const MMSYSERR_HANDLEBUSY As Integer = (MMSYSERR_BASE + 12) ' handle being used
    Const MMSYSERR_INVALIDALIAS As Integer = (MMSYSERR_BASE + 13) ' specified alias not found
    Const MMSYSERR_BADDB As Integer = (MMSYSERR_BASE + 14) ' bad registry database
    Const MMSYSERR_KEYNOTFOUND As Integer = (MMSYSERR_BASE + 15) ' registry key not found
    Const MMSYSERR_READERROR As Integer = (MMSYSERR_BASE + 16) ' registry read error
    Const MMSYSERR_WRITEERROR As Integer = (MMSYSERR_BASE + 17) ' registry write error
    Const MMSYSERR_DELETEERROR As Integer = (MMSYSERR_BASE + 18) ' registry delete error
    Const MMSYSERR_VALNOTFOUND As Integer = (MMSYSERR_BASE + 19) ' registry value not found
    Const MMSYSERR_NODRIVERCB As Integer = (MMSYSERR_BASE + 20) ' driver does not call DriverCallback
    Const MMSYSERR_MOREDATA As Integer = (MMSYSERR_BASE + 21) ' more data to be returned
    Const MMSYSERR_LASTERROR As Integer = (MMSYSERR_BASE + 21) ' last error in range ' flags for dwFlags parameter in waveInOpen() and waveOutOpen()

    'MCI error code
    Const WAVERR_BASE As Integer = 32
    Const WAVERR_BADFORMAT As Integer = (WAVERR_BASE + 0) ' unsupported wave format
    Const WAVERR_STILLPLAYING As Integer = (WAVERR_BASE + 1) ' still something playing
    Const WAVERR_UNPREPARED As Integer = (WAVERR_BASE + 2) ' header not prepared
    Const WAVERR_SYNC As Integer = (WAVERR_BASE + 3) ' device is synchronous
    Const WAVERR_LASTERROR As Integer = (WAVERR_BASE + 3) ' last error in range

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Structures
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    'WAVEHDR structure - See windows API help files for more details

    
    Private Structure WAVEHDR
        Public lpData As Integer    ' pointer to locked data buffer
        Public dwBufferLength As Integer   ' length of data buffer
        Public dwBytesRecorded As Integer  ' used for input only
        Public dwUser As Integer    ' for client's use
        Public dwFlags As Integer   ' assorted flags (see defines)
        Public dwLoops As Integer   ' loop control counter
        Public lpNext As Integer    ' PWaveHdr, reserved for driver
        Public Reserved As Integer  ' reserved for driver
    End Structure

    'WAVEFORMATEX structure - See windows API help files for more details

    Private Structure WAVEFORMATEX
        Dim wFormatTag As Short
        Dim nChannels As Short
        Dim nSamplesPerSec As Integer
        Dim nAvgBytesPerSec As Integer
        Dim nBlockAlign As Short
        Dim wBitsPerSample As Short
        Dim cbSize As Short
    End Structure


    '   Structures '''''''''''''''''
    ' This is the structure that holds information about a particular
    ' output device
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Private Structure WAVEOUTCAPS
        Dim wMid As Short
        Dim wPid As Short
        Dim vDriverVersion As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Dim szPname As String
        Dim dwFormats As Integer
        Dim wChannels As Short
        Dim wReserved As Short
        Dim dwSupport As Integer
    End Structure

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Functions to manipulate sound devices
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Declare Function waveOutOpen Lib "winmm.dll" (ByRef lphWaveOut As Integer, ByVal uDeviceID As Integer, ByRef lpFormat As WAVEFORMATEX, ByVal dwCallback As WaveDelegate, ByVal dwInstance As Integer, ByVal dwFlags As Integer) As Integer
    Private Declare Function waveOutClose Lib "winmm.dll" (ByVal hWaveOut As Integer) As Integer
    Private Declare Function waveOutPrepareHeader Lib "winmm.dll" (ByVal hWaveOut As Integer, ByRef lpWaveOutHdr As WAVEHDR, ByVal uSize As Integer) As Integer
    Private Declare Function waveOutUnprepareHeader Lib "winmm.dll" (ByVal hWaveOut As Integer, ByRef lpWaveOutHdr As WAVEHDR, ByVal uSize As Integer) As Integer
    Private Declare Function waveOutWrite Lib "winmm.dll" (ByVal hWaveOut As Integer, ByRef lpWaveOutHdr As WAVEHDR, ByVal uSize As Integer) As Integer
    Private Declare Function waveOutReset Lib "winmm.dll" (ByVal hWaveOut As Integer) As Integer
    Private Declare Auto Function waveOutGetDevCaps Lib "winmm.dll" (ByVal uDeviceID As Integer, ByRef lpCaps As WAVEOUTCAPS, ByVal uSize As Integer) As Integer
    Private Declare Function waveOutGetNumDevs Lib "winmm.dll" () As Integer

   
    ''' <summary>
    ''' Starts playback and returns at once; the end is signalled through GbTXfinished. The handle,
    ''' header and pin are single fields, so each call must be matched by StopSound before the next
    ''' one. iLength must not exceed the buffer size.
    ''' </summary>
    Public Sub PlaySound(ByVal buffer() As Byte, ByVal iLength As Integer, ByVal deviceID As Integer)
        Try

            wavFormat.wFormatTag = WAVE_FORMAT_PCM
            wavFormat.nChannels = 1 ' mmono only
            wavFormat.wBitsPerSample = 8
            ' The rate is fixed at 11025 samples per second in this method; the buffer must be
            ' generated at this rate or it plays at the wrong speed.
            wavFormat.nSamplesPerSec = 11025

            ' One channel of 8-bit samples is one byte per frame, so 11025 samples per second
            ' gives 11025 bytes per second. Changing the rate or sample size means updating both
            ' values.
            wavFormat.nBlockAlign = 1
            wavFormat.nAvgBytesPerSec = 11025 'nSamplesPerSec * nBlockAlign

            'basically through the following two lines of code we're locking
            'the managed array in place so that the garbage collector won't
            'come in and move our buffer and mess with our waveform.
            pinnedArray = GCHandle.Alloc(buffer, GCHandleType.Pinned)
            Dim pointer As IntPtr = pinnedArray.AddrOfPinnedObject()


            'this is similar to copying memory from a buffer to another spot in memory
            Dim bytePointer As Integer = pointer.ToInt32()
            wavHead.lpData = bytePointer 'pointer to the wave form to be played
            wavHead.dwBufferLength = iLength
            'There's no need to use all those constants or
            'worry about types. Every structure, or object is really
            'just a space in memory. 
            'Actually all of wav is just a bunch of bytes, so moving 
            'those bytes around, copying them, manipulating them isn't
            'really that difficult.
            Dim r As Integer = waveOutOpen(hWaveOut, deviceID, wavFormat, mCallBack, 0, CALLBACK_FUNCTION)
            ' A busy or missing device plays nothing, so the end is signalled now and reported below.
            If r <> MMSYSERR_NOERROR Then
                modTXGlobals.GbTXfinished = True
                Throw New Exception("The sound output device could not be opened (error " & r & ").")
            End If

            'prepare(lock) this buffer for playback
            waveOutPrepareHeader(hWaveOut, wavHead, Len(wavHead))
            ' Cleared before waveOutWrite, because the callback sets it True and a short buffer
            ' could finish before a later assignment, which would then hide the end of playback.
            modTXGlobals.GbTXfinished = False
            waveOutWrite(hWaveOut, wavHead, Len(wavHead))

            
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgBox("WebcamTX (SSTV) Error:" & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & "Please close and restart the program.")
          
        End Try
    End Sub

  
    Public Sub StopSound()
        Try

            ' Order matters: reset hands the queued buffer back so unprepare can succeed,
            ' unprepare comes before close, and the pin is freed last, once the device no longer
            ' reads the memory.
            Dim r As Integer = waveOutReset(hWaveOut) 'reset (stop playback)
            r = waveOutUnprepareHeader(hWaveOut, wavHead, Len(wavHead)) 'unlock the buffer
            r = waveOutClose(hWaveOut) 'close the device
            ' Throws if no PlaySound call pinned a buffer; the Catch below reports it.
            pinnedArray.Free()  'free the buffer
            ' Touches a form control, so StopSound must be called on the UI thread.
            frmTX.lblStatus.Text = "StopSound executed"
        Catch err As Exception
            MsgBox(err.Message)
        End Try
    End Sub

    'useful routine to find out
    'some information about the devices
    'in the machine.
    Public Sub ShowSoundDevices()


        Dim caps As New WAVEOUTCAPS
        MsgBox("Number of Wave Devices: " & waveOutGetNumDevs(), , "WAVE DEVICES")
        For i As Integer = 0 To waveOutGetNumDevs() - 1
            ' Declare Auto selects the wide-character call on Windows NT, matching the Auto
            ' charset of WAVEOUTCAPS, so szPname holds up to 32 characters.
            waveOutGetDevCaps(i, caps, Marshal.SizeOf(caps))
            MsgBox("MID = " & CStr(caps.wMid) & vbCr & _
                   "PID = " & CStr(caps.wPid) & vbCr & _
                   "Version = " & CStr(caps.vDriverVersion) & vbCr & _
                   "Name = " & caps.szPname & vbCr & _
                   "Formats = " & CStr(caps.dwFormats) & vbCr & _
                   "Channels = " & CStr(caps.wChannels), vbOKOnly, "Device ID = " & CStr(i))
        Next


    End Sub

    'another handy one
    Public Sub SoundDeviceList(ByVal cmb1 As ComboBox)

        Dim nDevs As Integer
        Dim caps As New WAVEOUTCAPS
        nDevs = waveOutGetNumDevs()
        If nDevs > 0 Then
            For i As Integer = 0 To nDevs - 1
                waveOutGetDevCaps(i, caps, Marshal.SizeOf(caps))
                ' Items are added in device ID order 0 to nDevs - 1, so a combo index can be
                ' passed directly as deviceID.
                cmb1.Items.Add(caps.szPname)
            Next
        Else
            ' This placeholder sits at index 0 but is not a device.
            cmb1.Items.Add("No sound output devices found.")
        End If
    End Sub



    Private wavFormat As WAVEFORMATEX
    Private hWaveOut As Integer ' Wave device handle


    'Declare the variables for the wave session
    Private wavHead As WAVEHDR
    ''' <summary>
    ''' The delegate is kept in a field for the object's lifetime, so the function pointer handed to
    ''' waveOutOpen stays reachable while the device can still call back.
    ''' </summary>
    Private mCallBack As WaveDelegate = AddressOf WaveCallBack
    Private pinnedArray As GCHandle


    Private Delegate Sub WaveDelegate(ByVal hwo As IntPtr, ByVal uMsg As Integer, ByVal dwInstance As Integer, ByRef wavhdr As WAVEHDR, ByVal dwParam2 As Integer)
    ''' <summary>
    ''' Runs on a thread owned by the audio system, not the UI thread, so it only sets the shared
    ''' flag and writes debug output.
    ''' </summary>
    Private Sub WaveCallBack(ByVal hwo As IntPtr, ByVal uMsg As Integer, ByVal dwInstance As Integer, ByRef wavhdr As WAVEHDR, ByVal dwParam2 As Integer)

        Select Case uMsg
            Case MM_WOM_OPEN 'MM_WOM_OPEN
                Debug.WriteLine("Open")
            Case MM_WOM_DONE '957
                GbTXfinished = True  'raised when the buffer of sound has completed playing
                Debug.WriteLine("Done")
            Case MM_WOM_CLOSE '956
                GbTXfinished = True 'raised when the device has been closed
                Debug.WriteLine("Close")
            Case Else
                Debug.WriteLine(uMsg)


        End Select
        

    End Sub

End Class
