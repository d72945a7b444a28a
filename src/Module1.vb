' Holds the shared state and helpers for driving one serial-connected device: culture-dependent
' messages, key-code tables, line-based reads and writes with timeouts, port open and close, and a
' debug monitor loop. updateCulture has to run before initKeyTable, because several key labels and
' one key mapping are chosen from cultureJp when the table is filled. It also has to run before
' any read, because the read helpers throw the ERROR_COM instance it creates. SerialPort1Open
' configures the single SerialPort1 that every read and write helper here and in formShortcut then
' uses. Timeouts are measured with getStartTime and Elapsed, which stay correct when the tick
' counter wraps.
Imports System.Text

Module Module1

    Public cultureJp = 0
    Public comPort As String
    Public devName As String
    Public devMode(2) As Object
    Public Enum enable
        off = 0
        bt = 1
        usb = 2
    End Enum
    ''' <summary>
    ''' Three slots, indexes 0 to 2, each set to off or to a bt or usb connection.
    ''' </summary>
    Public devEnable(2) As enable
    ''' <summary>
    ''' Both arrays have 256 entries, indexes 0 to 255.
    ''' </summary>
    Public apBSSID(255) As String
    Public apName(255) As String
    Public apID As Object
    Public pairingMode = 0
    Public reqOperation As operationType = operationType.conSP
    Public Enum operationType As Integer
        onlyOS = 0
        conSP = 1
        conApp = 2
        conAppSkipOS = 3
    End Enum
    Public Enum osType
        Invalid = 0
        IOS
        Android
        Windows
        Mac
    End Enum
    Public currentOS As osType = osType.Invalid
    Public textEnableUSB As String
    Public textNotConfigured As String
    Public Sub updateCulture()
        ' Only the exact culture names ja and ja-JP switch to Japanese, so a name such as ja-Other
        ' stays English; cultureJp is never reset to 0 here, so a later call under another culture
        ' keeps Japanese.
        If System.Threading.Thread.CurrentThread.CurrentCulture.Name = "ja" Or
            System.Threading.Thread.CurrentThread.CurrentCulture.Name = "ja-JP" Then
            cultureJp = 1
        End If

        ' Each exception is created once here, and the read helpers throw these same instances
        ' rather than new ones.
        If cultureJp Then
            '日本語の時
            ERROR_COM = New System.Exception("通信エラー")
            ERROR_TIMEOUT = New System.Exception("タイムアウトしました。")
            ERROR_FAILED = New System.Exception("失敗しました。")
            textEnableUSB = "このPC(USB接続)"
            textNotConfigured = "未設定"
        Else
            '英語の時
            ERROR_COM = New System.Exception("Communication error.")
            ERROR_TIMEOUT = New System.Exception("Time out.")
            ERROR_FAILED = New System.Exception("Failed.")
            textEnableUSB = "this PC via USB"
            textNotConfigured = "No connection"
        End If
    End Sub

    ''' <summary>
    ''' All three are milliseconds; TIMEOUT_COMMAND also serves as the serial ReadTimeout that
    ''' SerialPort1Open sets and other routines restore.
    ''' </summary>
    Public Const TIMEOUT_CONNECT As UInteger = 60000
    Public Const TIMEOUT_SMARTPHONE As UInteger = 90000
    Public Const TIMEOUT_COMMAND As UInteger = 10000

    '---------------------------------------------------------------------------
    Public ERROR_COM As System.Exception
    Public ERROR_TIMEOUT As System.Exception
    Public ERROR_FAILED As System.Exception

    '-----------------------------------------------------------------------------------------
    Public keyTable(&HFF) As Byte
    ''' <summary>
    ''' Display label for each device key code, read by convKeyChar; entries never assigned stay
    ''' Nothing.
    ''' </summary>
    Private charTable(&HFF) As String
    ''' <summary>
    ''' Entry n labels bit n of the high byte of a code passed to convKeyChar, so the order here
    ''' must match that bit layout.
    ''' </summary>
    Private shiftChar() As String = {"ctrl-L,", "shift-L,", "alt-L,", "win-L,", "ctrl-R,", "shift-R,", "alt-R,", "win-R,"}

    ''' <summary>
    ''' Fills keyTable and charTable in pairs, each input code followed by the label of the device
    ''' code it maps to; it reads cultureJp, so it must run after updateCulture.
    ''' </summary>
    Public Sub initKeyTable()
        '-----------------------------------------------------------------------------------------
        ' リモートキーコード設定
        keyTable(27) = &H29
        charTable(&H29) = "ESC"
        keyTable(112) = &H3A
        charTable(&H3A) = "F1"
        keyTable(113) = &H3B
        charTable(&H3B) = "F2"
        keyTable(114) = &H3C
        charTable(&H3C) = "F3"
        keyTable(115) = &H3D
        charTable(&H3D) = "F4"
        keyTable(116) = &H3E
        charTable(&H3E) = "F5"
        keyTable(117) = &H3F
        charTable(&H3F) = "F6"
        keyTable(118) = &H40
        charTable(&H40) = "F7"
        keyTable(119) = &H41
        charTable(&H41) = "F8"
        keyTable(120) = &H42
        charTable(&H42) = "F9"
        keyTable(121) = &H43
        charTable(&H43) = "F10"
        keyTable(122) = &H44
        charTable(&H44) = "F11"
        keyTable(123) = &H45
        charTable(&H45) = "F12"
        ' PrtScn, keypad Enter and the entries from (KP)= onward get a label but no keyTable
        ' entry, so convKeyChar can name them even though no input code maps to them here.
        charTable(&H46) = "PrtScn"
        keyTable(145) = &H47
        charTable(&H47) = "Scroll"
        keyTable(19) = &H48
        charTable(&H48) = "Pause"
        keyTable(244) = &H35
        charTable(&H35) = "半角全角"
        ' Several input codes share one device code, so different keys send the same key, and its
        ' label is set only once.
        keyTable(243) = &H35
        keyTable(25) = &H35

        keyTable(Asc("1")) = &H1E
        charTable(&H1E) = "1"
        keyTable(Asc("2")) = &H1F
        charTable(&H1F) = "2"
        keyTable(Asc("3")) = &H20
        charTable(&H20) = "3"
        keyTable(Asc("4")) = &H21
        charTable(&H21) = "4"
        keyTable(Asc("5")) = &H22
        charTable(&H22) = "5"
        keyTable(Asc("6")) = &H23
        charTable(&H23) = "6"
        keyTable(Asc("7")) = &H24
        charTable(&H24) = "7"
        keyTable(Asc("8")) = &H25
        charTable(&H25) = "8"
        keyTable(Asc("9")) = &H26
        charTable(&H26) = "9"
        keyTable(Asc("0")) = &H27
        charTable(&H27) = "0"
        keyTable(189) = &H2D
        charTable(&H2D) = "-"
        keyTable(222) = &H2E
        ' IIf picks the label from cultureJp at the moment this runs, so a later culture change
        ' needs another call to initKeyTable.
        charTable(&H2E) = IIf(cultureJp, "^", "=")
        keyTable(220) = &H89
        charTable(&H89) = "￥|"
        keyTable(8) = &H2A
        charTable(&H2A) = "BS"
        keyTable(9) = &H2B
        charTable(&H2B) = "TAB"

        keyTable(Asc("Q")) = &H14
        charTable(&H14) = "q"
        keyTable(Asc("W")) = &H1A
        charTable(&H1A) = "w"
        keyTable(Asc("E")) = &H8
        charTable(&H8) = "e"
        keyTable(Asc("R")) = &H15
        charTable(&H15) = "r"
        keyTable(Asc("T")) = &H17
        charTable(&H17) = "t"
        keyTable(Asc("Y")) = &H1C
        charTable(&H1C) = "y"
        keyTable(Asc("U")) = &H18
        charTable(&H18) = "u"
        keyTable(Asc("I")) = &HC
        charTable(&HC) = "i"
        keyTable(Asc("O")) = &H12
        charTable(&H12) = "o"
        keyTable(Asc("P")) = &H13
        charTable(&H13) = "p"
        keyTable(&HC0) = &H2F
        charTable(&H2F) = IIf(cultureJp, "@", "[")
        keyTable(&HDB) = &H30
        charTable(&H30) = IIf(cultureJp, "[", "]")
        keyTable(13) = &H28
        charTable(&H28) = "ENTER"
        keyTable(&HF0) = &H39
        charTable(&H39) = "CAPSLOCK"

        keyTable(20) = &H39

        keyTable(Asc("A")) = &H4
        charTable(&H4) = "a"
        keyTable(Asc("S")) = &H16
        charTable(&H16) = "s"
        keyTable(Asc("D")) = &H7
        charTable(&H7) = "d"
        keyTable(Asc("F")) = &H9
        charTable(&H9) = "f"
        keyTable(Asc("G")) = &HA
        charTable(&HA) = "g"
        keyTable(Asc("H")) = &HB
        charTable(&HB) = "h"
        keyTable(Asc("J")) = &HD
        charTable(&HD) = "j"
        keyTable(Asc("K")) = &HE
        charTable(&HE) = "k"
        keyTable(Asc("L")) = &HF
        charTable(&HF) = "l"
        keyTable(&HBB) = &H33
        charTable(&H33) = ";"
        keyTable(&HBA) = &H34
        charTable(&H34) = IIf(cultureJp, ":", "'")
        ' Input code &HDD maps to &H32 under Japanese and &H31 otherwise, so both device codes get
        ' the same "]" label.
        keyTable(&HDD) = IIf(cultureJp, &H32, &H31)
        charTable(&H32) = "]"
        charTable(&H31) = "]"
        keyTable(Asc("Z")) = &H1D
        charTable(&H1D) = "z"
        keyTable(Asc("X")) = &H1B
        charTable(&H1B) = "x"
        keyTable(Asc("C")) = &H6
        charTable(&H6) = "c"
        keyTable(Asc("V")) = &H19
        charTable(&H19) = "v"
        keyTable(Asc("B")) = &H5
        charTable(&H5) = "b"
        keyTable(Asc("N")) = &H11
        charTable(&H11) = "n"
        keyTable(Asc("M")) = &H10
        charTable(&H10) = "m"
        keyTable(&HBC) = &H36
        charTable(&H36) = ","
        keyTable(&HBE) = &H37
        charTable(&H37) = "."
        keyTable(&HBF) = &H38
        charTable(&H38) = "/"
        keyTable(&HE2) = &H87
        charTable(&H87) = "￥_"
        keyTable(29) = &H8B
        charTable(&H8B) = "無変換"
        keyTable(32) = &H2C
        charTable(&H2C) = "SPACE"
        keyTable(28) = &H8A
        charTable(&H8A) = "変換"
        keyTable(&HF2) = &H88
        charTable(&H88) = "ひらがな"
        keyTable(&HF1) = &H88
        keyTable(&HF5) = &H88
        keyTable(&HF6) = &H88
        keyTable(&H5D) = &H65
        charTable(&H65) = "MENU"
        keyTable(45) = &H49
        charTable(&H49) = "INSERT"
        keyTable(36) = &H4A
        charTable(&H4A) = "HOME"
        keyTable(33) = &H4B
        charTable(&H4B) = "PageUp"
        keyTable(46) = &H4C
        charTable(&H4C) = "Delete"
        keyTable(35) = &H4D
        charTable(&H4D) = "End"
        keyTable(34) = &H4E
        charTable(&H4E) = "PageDown"

        keyTable(38) = &H52
        charTable(&H52) = "↑"
        keyTable(37) = &H50
        charTable(&H50) = "←"
        keyTable(40) = &H51
        charTable(&H51) = "↓"
        keyTable(39) = &H4F
        charTable(&H4F) = "→"

        keyTable(144) = &H53
        charTable(&H53) = "NumLock"
        keyTable(111) = &H54
        charTable(&H54) = "(KP)/"
        keyTable(106) = &H55
        charTable(&H55) = "(KP)*"
        keyTable(109) = &H56
        charTable(&H56) = "(KP)-"
        keyTable(103) = &H5F
        charTable(&H5F) = "(KP)7"
        keyTable(104) = &H60
        charTable(&H60) = "(KP)8"
        keyTable(105) = &H61
        charTable(&H61) = "(KP)9"
        keyTable(107) = &H57
        charTable(&H57) = "(KP)+"
        keyTable(100) = &H5C
        charTable(&H5C) = "(KP)4"
        keyTable(101) = &H5D
        charTable(&H5D) = "(KP)5"
        keyTable(102) = &H5E
        charTable(&H5E) = "(KP)6"
        keyTable(97) = &H59
        charTable(&H59) = "(KP)1"
        keyTable(98) = &H5A
        charTable(&H5A) = "(KP)2"
        keyTable(99) = &H5B
        charTable(&H5B) = "(KP)3"
        charTable(&H58) = "(KP)Enter"
        keyTable(96) = &H62
        charTable(&H62) = "(KP)0"
        keyTable(110) = &H63
        charTable(&H63) = "(KP)."

        charTable(&H67) = "(KP)="
        charTable(&H85) = "(KP),"

        charTable(&H68) = "F13"
        charTable(&H69) = "F14"
        charTable(&H6A) = "F15"
        charTable(&H6B) = "F16"

        charTable(&H91) = "英数"
        charTable(&H90) = "かな"

        charTable(&H64) = "下\"
    End Sub

    ''' <summary>
    ''' The high byte of code holds modifier bits and the low byte holds the device key code.
    ''' Example: &amp;H0204 has high byte 2, which is bit 1, giving "shift-L,", and low byte 4 adds
    ''' "a", so the result is "shift-L,a".
    ''' </summary>
    Public Function convKeyChar(code As UShort) As String
        Dim result As String = ""
        For shift = 0 To 7
            If code \ 256 And 2 ^ shift Then
                result += shiftChar(shift)
            End If
        Next
        Dim ch As String = charTable(code And &HFF)
        ' A label never assigned is Nothing, which VB treats as equal to "", so unlabeled codes
        ' fall back to two hex digits, for example &H00FF gives "ff".
        If ch = "" Then
            ch = (code And &HFF).ToString("x2")
        End If
        result += ch
        Return result
    End Function
    '-----------------------------------------------------------------------------------------
    Public Function SerialPort1ReadLineTimeout() As String
        Try
            Dim text As String

            Dim startTime = getStartTime()
            Do
                text = SerialPort1.ReadLine()
                Debug.Write(text.Replace(vbCr & vbCr, vbCr))
                Select Case Mid(text, 1, 2)
                    Case "R:", "W:", "H:", "E:", "s1", "s2", "s3", "s4", "s5"
                        Exit Do
                End Select
                ' The elapsed check runs only after a line arrives, so it catches a device that
                ' keeps sending unrelated lines. A silent device instead trips ReadTimeout, and
                ' that TimeoutException is turned into an empty result, while ERROR_COM is not a
                ' TimeoutException and still reaches the caller.
                If Elapsed(startTime) >= TIMEOUT_COMMAND Then
                    Throw ERROR_COM
                End If
            Loop
            Return text
        Catch ex As TimeoutException
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the first line whose start equals text, discarding the others. It gives up with
    ''' ERROR_COM after 5000 ms, checked only when a line arrives. A ReadLine TimeoutException is
    ''' not caught here.
    ''' </summary>
    Public Function SerialPort1WaitLine(text As String) As String
        Dim len = text.Length

        Dim startTime = getStartTime()
        While True
            Dim ret = SerialPort1.ReadLine()
            Debug.Write(ret.Replace(vbCr & vbCr, vbCr))
            If Mid(ret, 1, len) = text Then
                Return ret
            End If
            If Elapsed(startTime) >= 5000 Then
                Throw ERROR_COM
            End If
        End While
    End Function

    Public Sub SerialPort1WriteLine(text As String)
        Debug.WriteLine("w:" & text)
        SerialPort1.WriteLine(text)
    End Sub

    Public SerialPort1 As New monoSerialPort

    Public Sub SerialPort1Open()
        ' With no port chosen yet, formMain.scanComPort is given one chance to set comPort before
        ' failing.
        If comPort = "" Then
            formMain.scanComPort()
            If comPort = "" Then
                Throw New System.Exception(If(cultureJp, "USB2BTが接続されていません", "USB2BT is not connected."))
            End If
        End If
        ' An already open port is returned as is, without redoing the timeout, encoding and buffer
        ' setup below.
        If SerialPort1.IsOpen Then Return
        SerialPort1.PortName = comPort
        SerialPort1.Open()

        ' The short pause and the ReadExisting and DiscardInBuffer calls drain whatever the device
        ' sent right after opening, so the first command reply is not mixed with earlier bytes.
        System.Threading.Thread.Sleep(200)
        SerialPort1.ReadTimeout = TIMEOUT_COMMAND
        SerialPort1.ReadExisting()
        SerialPort1.Encoding = New UTF8Encoding(False)
        SerialPort1.DiscardInBuffer()
    End Sub

    Public Sub SerialPort1Close()
        ' While the debug monitor runs, close requests are ignored so that its loop keeps the
        ' port.
        If debuggingFlag Then
            Return
        End If
        Try
            If SerialPort1.IsOpen Then
                SerialPort1.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub MsgException(text As String, ex As System.Exception)
        Debug.WriteLine(text & "," & ex.Message)
        MsgBox(ex.Message)
    End Sub

    ' デバッグ
    Public debuggingFlag As Boolean = False
    ''' <summary>
    ''' Turns on device debug output with "D1" and then echoes every received line to the debug
    ''' window until DebugStop clears debuggingFlag or an error occurs. The original ReadTimeout is
    ''' saved so it can be restored after each poll and on error.
    ''' </summary>
    Public Sub DebugStart()
        Dim ReadTimeoutBack As Integer = SerialPort1.ReadTimeout
        Try
            SerialPort1Open()
            SerialPort1WriteLine("")
            SerialPort1WriteLine("D1")
            SerialPort1.ReadExisting()
            Dim state As Integer = 0
            debuggingFlag = True
            While debuggingFlag
                ' State 0 sends "i" and "R1" once and moves to state 1; states 1 and 2 do nothing,
                ' so later passes only poll.
                Select Case state
                    Case 0
                        SerialPort1WriteLine("i")
                        SerialPort1WriteLine("R1")
                        state = 1
                    Case 1
                    Case 2
                End Select
                Try
                    ' A zero timeout makes ReadLine return at once or throw TimeoutException, so
                    ' the loop never blocks the UI thread.
                    SerialPort1.ReadTimeout = 0
                    Dim ln = SerialPort1.ReadLine
                    If ln <> "" Then
                        Debug.Write(ln)
                    End If
                Catch ex As TimeoutException

                End Try
                SerialPort1.ReadTimeout = ReadTimeoutBack

                ' DoEvents lets UI events run, which is how a DebugStop call can clear the flag
                ' and end the loop.
                Application.DoEvents()
            End While
        Catch ex As Exception
            SerialPort1.ReadTimeout = ReadTimeoutBack
            debuggingFlag = False
            MsgException(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            formMain.checkException(ex)
        End Try
        ' debuggingFlag is False by now, after a normal exit or an error, so SerialPort1Close
        ' really closes the port.
        SerialPort1.ReadTimeout = TIMEOUT_COMMAND
        If SerialPort1.IsOpen Then SerialPort1WriteLine("D0")
        SerialPort1Close()
    End Sub

    Public Sub DebugStop()
        debuggingFlag = False
    End Sub

    ' シリアルポート用通信時間取得
    Public Function getStartTime() As Integer
        ' Masking clears the sign bit, so start times are always 0 to Integer.MaxValue.
        Return Environment.TickCount And Integer.MaxValue
    End Function

    Public Function Elapsed(startTime As Integer) As Integer
        ' The masked difference gives the right span across a wrap. Example: start 2147483600 and
        ' now 50 give 50 - 2147483600 = -2147483550, and masking that yields 98, which is 47 ms up
        ' to the top plus 51 from 0 to 50. Both values are non-negative, so the subtraction cannot
        ' overflow.
        Return (getStartTime() - startTime) And Integer.MaxValue
    End Function

End Module
