Public Class formMain

    ''' <summary>
    ''' Entries 0–2 of apName/apBSSID are the buttons Dev1–Dev3. The other paired hosts follow,
    ''' and the last entry is this PC via USB.
    ''' </summary>
    Dim apCount = 3                                  ' リストの項目数

    Private Sub formMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' updateCulture must come first, since initKeyTable reads cultureJp.
        updateCulture()
        initKeyTable()
        readState()
    End Sub

    ''' <summary>
    ''' Tries each serial port and keeps the first one that answers "i" as a USB2BT. It touches no
    ''' control, since formNicola's worker thread can also get here through SerialPort1Open.
    ''' </summary>
    Public Shared Sub scanComPort()
        For Each portName In System.IO.Ports.SerialPort.GetPortNames()
            Dim port As New System.IO.Ports.SerialPort(portName)
            Try
                ' A silent port makes ReadLine throw after 500 ms, and a port that answers
                ' something else is passed over after a second.
                port.ReadTimeout = 500
                port.Open()
                port.DiscardInBuffer()
                port.WriteLine("i")
                Dim t = getStartTime()
                Do
                    If Mid(port.ReadLine(), 1, 9) = "R:USB2BT," Then
                        comPort = portName
                        Exit For
                    End If
                Loop While Elapsed(t) < 1000
            Catch ex As Exception
                Debug.WriteLine(portName & "," & ex.Message)
            Finally
                port.Dispose()
            End Try
        Next
    End Sub

    ''' <summary>
    ''' An error that means the port is gone closes it and clears comPort, so the next
    ''' SerialPort1Open scans the ports again.
    ''' </summary>
    Public Shared Sub checkException(ex As Exception)
        If TypeOf ex Is System.IO.IOException Or TypeOf ex Is UnauthorizedAccessException Or ex Is ERROR_COM Then
            Try
                SerialPort1.Close()
            Catch
            End Try
            comPort = ""
        End If
    End Sub

    ''' <summary>
    ''' Reads the adapter's state with "i". The reply lines are
    ''' R:USB2BT,name / R:DEV,button,enable,mode,shortcut,address,host / R:AP,address,host / R:END.
    ''' </summary>
    Private Sub readState()
        Try
            SerialPort1Open()
            SerialPort1.ReadExisting()
            SerialPort1WriteLine("i")
            Dim n = 3
            Do
                Dim s As String = SerialPort1ReadLineTimeout().Replace(vbCr, "")
                If s = "" Then Throw ERROR_TIMEOUT
                Dim item = Split(Mid(s, 3), ",", 7)
                Select Case item(0)
                    Case "USB2BT"
                        devName = item(1)
                    Case "DEV"
                        Dim i = CInt(item(1)) - 1
                        devEnable(i) = CInt(item(2))
                        devMode(i) = CInt("&H" & item(3))
                        apBSSID(i) = item(5)
                        Select Case devEnable(i)
                            Case enable.off
                                apName(i) = textNotConfigured
                            Case enable.usb
                                apName(i) = textEnableUSB
                            Case Else
                                apName(i) = item(6)
                        End Select
                    Case "AP"
                        apBSSID(n) = item(1)
                        apName(n) = Split(Mid(s, 3), ",", 3)(2)
                        n += 1
                    Case "END"
                        Exit Do
                End Select
            Loop
            ' 最後の項目はUSB接続
            apBSSID(n) = ""
            apName(n) = textEnableUSB
            apCount = n + 1
        Catch ex As Exception
            MsgException(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            checkException(ex)
        End Try
        SerialPort1Close()

        labelDevName.Text = "USB2BT : " & devName
        Dim sel = listDevice.SelectedIndex
        listDevice.Items.Clear()
        For i = 0 To apCount - 1
            listDevice.Items.Add(If(i < 3, "Dev" & (i + 1) & " : " & apName(i), apName(i)))
        Next
        listDevice.SelectedIndex = If(sel >= 0 And sel < apCount, sel, 0)
    End Sub

    Private Sub listDevice_SelectedIndexChanged(sender As Object, e As EventArgs) Handles listDevice.SelectedIndexChanged
        apID = listDevice.SelectedIndex
        ' NICOLA and the shortcut belong to a button, so only Dev1–Dev3 can use them.
        buttonNicola.Enabled = apID >= 0 And apID < 3
        buttonShortcut.Enabled = buttonNicola.Enabled
    End Sub

    ''' <summary>
    ''' Shows a dialog and waits until it has disposed itself, as every dialog here ends. Under Mono,
    ''' ShowDialog leaves this window disabled after that, and a dialog that disposes itself in its
    ''' Shown handler, as formShortcut does, stops the message loop.
    ''' </summary>
    Private Sub showForm(f As Form)
        Enabled = False
        f.Show(Me)
        Do Until f.IsDisposed
            Application.DoEvents()
            System.Threading.Thread.Sleep(10)
        Loop
        Enabled = True
    End Sub

    Private Sub showConnect(operation As operationType)
        reqOperation = operation
        Dim f As New formConnect
        showForm(f)
        If f.result = 1 Then readState()
    End Sub

    ' スマートフォン(PC)の登録
    Private Sub buttonPair_Click(sender As Object, e As EventArgs) Handles buttonPair.Click
        showConnect(operationType.conSP)
    End Sub

    ' 登録済みの接続先をボタンに接続
    Private Sub buttonConnect_Click(sender As Object, e As EventArgs) Handles buttonConnect.Click
        showConnect(If(currentOS = osType.Invalid, operationType.conApp, operationType.conAppSkipOS))
    End Sub

    ' OSの選択のみ
    Private Sub buttonOS_Click(sender As Object, e As EventArgs) Handles buttonOS.Click
        showConnect(operationType.onlyOS)
    End Sub

    Private Sub buttonNicola_Click(sender As Object, e As EventArgs) Handles buttonNicola.Click
        Dim f As New formNicola
        showForm(f)
        readState()
    End Sub

    Private Sub buttonShortcut_Click(sender As Object, e As EventArgs) Handles buttonShortcut.Click
        ' formShortcut writes to the port from its Shown handler, so the port is opened here.
        Try
            SerialPort1Open()
            Dim f As New formShortcut
            showForm(f)
            SerialPort1Close()
            readState()
        Catch ex As Exception
            MsgException(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            checkException(ex)
        End Try
        SerialPort1Close()
    End Sub

    ' デバッグ開始・停止
    Private Sub buttonDebug_Click(sender As Object, e As EventArgs) Handles buttonDebug.Click
        ' DebugStart runs its loop inside this click, so a second click comes here while it runs.
        If debuggingFlag Then
            DebugStop()
            Return
        End If
        buttonDebug.Text = "Stop"
        Try
            DebugStart()
        Catch ex As Exception
            ' DebugStart has shown its error already; only its closing write to a lost port gets here.
        End Try
        buttonDebug.Text = "Debug"
    End Sub

End Class
