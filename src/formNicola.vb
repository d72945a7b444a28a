' Lets the user choose how Japanese input is toggled in thumb-shift mode, sends that choice over
' the serial port, and then steps through a tabbed wizard to a check page. The radio handler keeps
' nicolaMode and the example images in step with the selection. OK on the first page packs the
' mode into devMode(apID), sends it, and advances tabnicolaIndex; the Selecting and
' SelectedIndexChanged handlers treat that index as the only page that may show. In the
' user-toggle mode, a worker thread reads key reports from the port and shows them through Invoke
' until stopUserToggle is set, either by the second OK or by closing the form.
Imports System.Threading

Public Class formNicola
    ''' <summary>
    ''' Current radio choice, declared without a type, so it is held as Object; it decides both the
    ''' value sent and which wizard page comes next.
    ''' </summary>
    Private nicolaMode = nicolaType.Off
    ''' <summary>
    ''' Page the wizard is on; only the OK handlers change it, and the tab events compare against
    ''' it.
    ''' </summary>
    Private tabnicolaIndex = 0
    ' userToggle読込停止用
    Private stopUserToggle As Boolean = True
    ''' <summary>
    ''' Created once with the form and started only from page 1, so FormClosing can test IsAlive
    ''' even if the thread never ran.
    ''' </summary>
    Private t_userToggleThread As New Thread(AddressOf userToggleThread)

    ' 日本語切り替え方法
    Private Enum nicolaType
        ''' <summary>
        ''' Values 0 to 4 are stored doubled in devMode(apID), above its lowest bit.
        ''' </summary>
        Off                                     ' 処理なし
        Hankaku                                 '半角/全角処理
        UserToggle                              'UserToggleキー処理
        Eisu                                    '英数キー処理
        Muhenkan                                '無変換キー処理
    End Enum

    ''' <summary>
    ''' formLoad
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub formNicola_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' 現在の設定値を読み込む
        Select Case devMode(apID) \ 2           ' 2bit目以降の値
            Case nicolaType.Off
                radioOff.Checked = True
            Case nicolaType.Hankaku
                radioHankaku.Checked = True
            Case nicolaType.UserToggle
                radioUserToggle.Checked = True
            Case nicolaType.Eisu
                radioEisu.Checked = True
            Case nicolaType.Muhenkan
                radioMuhenkan.Checked = True
        End Select
        ' Setting Checked above runs radioOs_CheckedChanged, which may load the image; the box is
        ' then sized to fit it.
        If Not IsNothing(pictureBox00.Image) Then
            pictureBox00.Size = pictureBox00.Image.Size
        End If
        If Not IsNothing(pictureBox01.Image) Then
            pictureBox01.Size = pictureBox01.Image.Size
        End If
    End Sub

    ''' <summary>
    ''' 設定OSの変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub radioOs_CheckedChanged(sender As Object, e As EventArgs) Handles radioEisu.CheckedChanged, radioOff.CheckedChanged, radioHankaku.CheckedChanged, radioMuhenkan.CheckedChanged, radioUserToggle.CheckedChanged
        If radioOff.Checked Then
            nicolaMode = nicolaType.Off
        ElseIf radioHankaku.Checked Then
            nicolaMode = nicolaType.Hankaku
        ElseIf radioUserToggle.Checked Then
            nicolaMode = nicolaType.UserToggle
        ElseIf radioEisu.Checked Then
            nicolaMode = nicolaType.Eisu
        ElseIf radioMuhenkan.Checked Then
            nicolaMode = nicolaType.Muhenkan
        End If
        ' The Windows-style and Mac-style key pairs each share one image set and label text; Off
        ' clears both images.
        Select Case nicolaMode
            Case nicolaType.Hankaku, nicolaType.UserToggle
                pictureBox00.Image = My.Resources.nicola_win_on
                pictureBox01.Image = My.Resources.nicola_win_off
                label00.Text = "日本語入力・親指シフトON - [半角全角]"
                label01.Text = "日本語入力・親指シフトOFF - [スペース]+[半角全角]"
                labelMes.Visible = True                             ' 警告表示
            Case nicolaType.Eisu, nicolaType.Muhenkan
                pictureBox00.Image = My.Resources.nicola_mac_on
                pictureBox01.Image = My.Resources.nicola_mac_off
                label00.Text = "日本語入力・親指シフトON - [ひらがな]"
                label01.Text = "日本語入力・親指シフトOFF - [無変換]"
            Case Else
                pictureBox00.Image = Nothing
                pictureBox01.Image = Nothing
        End Select
    End Sub

    Private Sub buttonOK0_Click(sender As Object, e As EventArgs) Handles buttonOK0.Click
        Dim w_success As Boolean = False                                ' 戻り値 正常終了 true

        Try
            ' Keeps the device's lowest bit and puts the mode above it: Eisu (3) with devMode 5
            ' gives 3*2 = 6, Or 5 Mod 2 = 1, so 7 is sent in hex as "7".
            Dim w_mode = (nicolaMode * 2) Or (devMode(apID) Mod 2)      ' 上位bit操作で下位bitを残す

            ' The port is written only when the packed value differs; it is still closed below on
            ' every path.
            If devMode(apID) <> w_mode Then
                SerialPort1Open()
                SerialPort1WriteLine("N" & apID + 1 & "," & Hex(w_mode))        ' NICOLAモード設定
            End If
            w_success = True
        Catch ex As Exception
            MsgException(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
        End Try
        SerialPort1Close()
        ' Off has no check step, and a failed send ends the wizard, so either case disposes the
        ' form.
        If nicolaMode = nicolaType.Off Or Not w_success Then
            Me.Dispose()                        ' 設定終了
        Else
            ' 動作確認の遷移
            If nicolaMode = nicolaType.UserToggle Then
                ' UserToggle goes to page 1 for the key monitor; the other modes skip straight to
                ' the check page, 2.
                tabnicolaIndex += 1             ' 1つ
            Else
                tabnicolaIndex += 2             ' 2つ
            End If
            tabNicola.SelectedIndex = tabnicolaIndex
        End If
    End Sub

    ''' <summary>
    ''' selectedIndex変更時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tabNicola_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabNicola.SelectedIndexChanged
        Debug.WriteLine(System.Reflection.MethodInfo.GetCurrentMethod.Name)
        ' Only act on the step the wizard moved to.
        If tabNicola.SelectedIndex <> tabnicolaIndex Then
            Return
        End If
        Select Case tabnicolaIndex
            Case 1  ' userToggle
                ' The Thread object is created once with the form, so it is started only here. The
                ' flag is cleared first, so that an OK or a close before the worker's loop still
                ' stops it.
                stopUserToggle = False
                t_userToggleThread.Start()
            Case 2
                ' Hidden first, so the warning reappears only for the Windows-style modes.
                labelMes.Visible = False
                Select Case nicolaMode
                    Case nicolaType.Hankaku, nicolaType.UserToggle
                        pictureBox20.Image = My.Resources.nicola_win_on
                        pictureBox21.Image = My.Resources.nicola_win_off
                        label20.Text = "日本語入力・親指シフトON - [半角全角]"
                        label21.Text = "日本語入力・親指シフトOFF - [スペース]+[半角全角]"
                        labelMes.Visible = True
                    Case nicolaType.Eisu, nicolaType.Muhenkan
                        pictureBox20.Image = My.Resources.nicola_mac_on
                        pictureBox21.Image = My.Resources.nicola_mac_off
                        label20.Text = "日本語入力・親指シフトON - [ひらがな]"
                        label21.Text = "日本語入力・親指シフトOFF - [無変換]"
                    Case Else
                        pictureBox20.Image = Nothing
                        pictureBox21.Image = Nothing
                End Select

                If Not IsNothing(pictureBox20.Image) Then
                    pictureBox20.Size = pictureBox20.Image.Size
                End If
                If Not IsNothing(pictureBox21.Image) Then
                    pictureBox21.Size = pictureBox21.Image.Size
                End If
        End Select
    End Sub

    '　UserToggle演算
    Public Sub SetUserToggle(d As UInt32)                          '(Delegate)
        ' Runs on the UI thread through Invoke from userToggleThread, because the worker may not
        ' touch controls itself.
        Me.textUserToggle.Text = convKeyChar(d)
    End Sub
    Delegate Sub SetUserToggleDelegate(d As UInt32)

    ''' <summary>
    '''　UserToggle
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub userToggleThread()
        Dim w_ret As String = ""
        Try
            'Showスレッド
            SerialPort1Open()
            ' Any stale input is discarded first, so the line read next is the reply to this
            ' request.
            SerialPort1.ReadExisting()                                      ' 残データ読み捨て
            SerialPort1WriteLine("H4,R")                                    ' H4送信
            w_ret = SerialPort1WaitLine("H:").Replace(vbCr, "")             ' ラインデータ受信(15mS程度)
            ' Hex digits after the two-character "H:" prefix are parsed, so a reply "H:1A" gives
            ' 26.
            Dim w_keyId As UInt32 = CInt("&H" & Mid(w_ret.Trim, 3))                ' H4変更用
            ' A reply of FFFF is shown as 0.
            If w_keyId = &HFFFF Then
                w_keyId = 0
            End If
            ' Invoke blocks until the UI thread runs it; FormClosing pumps messages with DoEvents
            ' while waiting, so this call can finish during a close.
            Me.Invoke(New SetUserToggleDelegate(AddressOf SetUserToggle), w_keyId)
            SerialPort1WriteLine("H4")                                      ' モニタ開始
            SerialPort1.ReadTimeout = 0                                     ' タイムアウトなし
            Do While Not stopUserToggle                                     ' 停止指示待ち
                w_ret = ""
                Try
                    ' A timeout leaves w_ret empty, and the loop simply checks the stop flag
                    ' again.
                    w_ret = SerialPort1.ReadLine                            ' 受信データ読み込み Write 50mS
                Catch ex As TimeoutException
                End Try
                ' Only lines with the "H:" prefix update the text box; other lines are ignored.
                ' The monitor command is sent again after each report.
                If Mid(w_ret, 1, 2) = "H:" Then
                    w_keyId = CInt("&H" & Mid(w_ret.Trim, 3))              ' H4変更用
                    Me.Invoke(New SetUserToggleDelegate(AddressOf SetUserToggle), w_keyId)
                    SerialPort1WriteLine("H4")                                      ' モニタ開始
                End If
            Loop
            ' After stop UserToggle
            SerialPort1WriteLine("H")
            SerialPort1.ReadTimeout = TIMEOUT_COMMAND                         ' タイムアウト設定
        Catch ex As Exception
            ' The port is closed here and again after the Try.
            MsgException(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            SerialPort1Close()
        End Try
        SerialPort1Close()
    End Sub
    ''' <summary>
    ''' タブ移動ガード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tabNicola_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tabNicola.Selecting
        ' Cancelling every page but tabnicolaIndex means tabs only change through the wizard
        ' buttons.
        If e.TabPageIndex <> tabnicolaIndex Then
            e.Cancel = True
        End If
    End Sub

    Private Sub buttonOK1_Click(sender As Object, e As EventArgs) Handles buttonOK1.Click
        Debug.WriteLine(System.Reflection.MethodInfo.GetCurrentMethod.Name)
        ' The worker sees the flag only after its current ReadLine attempt, so it may run briefly
        ' while page 2 shows.
        stopUserToggle = True       ' UserToggle読み込み停止
        ' Page 1 always leads to the check page.
        tabnicolaIndex += 1
        tabNicola.SelectedIndex = tabnicolaIndex
    End Sub

    Private Sub formNicola_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Debug.WriteLine(System.Reflection.MethodInfo.GetCurrentMethod.Name)
        stopUserToggle = True                                   ' UserToggle読込停止
        ' Waits for the worker to send its final command and close the port before the form goes
        ' away; an unstarted thread is not alive, so this returns at once.
        Do While t_userToggleThread.IsAlive
            Application.DoEvents()          ' 読込終了待ち
        Loop
    End Sub

    ''' <summary>
    ''' キャンセルボタン押下・日本語タブOKボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub buttonCancel0_Click(sender As Object, e As EventArgs) Handles buttonOK2.Click, buttonCancel0.Click
        ' Cancel on the first page and OK on the check page both end the wizard without further
        ' writes.
        Me.Dispose()
    End Sub

    Private Sub buttonIME_Click(sender As Object, e As EventArgs) Handles buttonNicola0.Click, buttonNicola2.Click
        ' Both help buttons open the same page with the system's default handler.
        Diagnostics.Process.Start("http://usb2bt-setup.example/usb2btp1_setup_j.html#nicola")
    End Sub
End Class
