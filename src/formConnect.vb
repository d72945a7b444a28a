' Runs a four-page connection wizard in the tab control tabConnect and reports the outcome in
' result. Page 0 picks the host OS, page 1 picks one of three device slots (devID), page 2 sends
' pairing and connect commands over SerialPort1 and follows status lines until success, failure,
' timeout or cancel, and page 3 shows the outcome. Navigation is driven by code: it sets
' tabConnectIndex and then SelectedIndex, Selecting rejects any other page, and
' SelectedIndexChanged sets up the new page. The serial work runs from page 2's Paint handler,
' guarded by mutex, and pumps messages with Application.DoEvents so that Cancel can set tabBreak.
' Shared state read or changed here includes currentOS, reqOperation, apID, apName and cultureJp.
Imports System.Threading
Public Class formConnect
    ''' <summary>
    ''' Stays 0 unless a connection succeeds or the OS-only operation is confirmed, and both of
    ''' those paths set it to 1.
    ''' </summary>
    Public result = 0
    ''' <summary>
    ''' Valid values are 0 to 3, and code must assign this before setting SelectedIndex, or
    ''' Selecting cancels the change and SelectedIndexChanged ignores it.
    ''' </summary>
    Dim tabConnectIndex = 0                          '現在表示しているタブのインデックス, タブ変更イベントで変更
    ''' <summary>
    ''' Holds 0 to 2 for Dev1 to Dev3, or -1 when no slot is chosen, and is sent 1-based in the "N"
    ''' command.
    ''' </summary>
    Dim devID = -1                                   '接続するデバイスのID      
    Dim mutex As Boolean = False                     '処理中を表すフラグ
    ''' <summary>
    ''' orgForm and orgTab are captured once at Load and are the baseline for every resize in
    ''' updatePicture.
    ''' </summary>
    Dim orgForm As Size                              'フォームの初期サイズ
    Dim orgTab As Size                               'タブページの初期サイズ
    ''' <summary>
    ''' Set to 1 by buttonCancel2 during page 2 and cleared at the start of each pairing run; a
    ''' nonzero value ends the status loop and disposes the form.
    ''' </summary>
    Dim tabBreak                                     '中断要求

    '  各要素
    Private Enum picType
        ''' <summary>
        ''' No Case in updatePicture matches picType.no, so bmp stays Nothing and the form goes back
        ''' to its original size.
        ''' </summary>
        no = 0
        bt = 1   'ペアリング用ページのイメージ
        rm = 2   'USB2BT起動用ページのイメージ
        ch = 3   'SPペアリングチェック用ページのイメージ
        cd = 4   'USB接続用ページのイメージ
    End Enum

    '   pictureにリソースのイメージを格納、picboxのサイズを変更、formのサイズも(大きくなる向きのみ)変更

    Private Sub updatePicture(ByVal picbox As PictureBox, ByVal pType As picType)

        Dim bmp As Image = Nothing

        '  pTypeとOSに応じたイメージデータを得る
        Select Case pType
            ' The resource is picked by page type, then currentOS, then cultureJp, with the _j
            ' variant for Japanese and _e otherwise.
            Case picType.bt
                Select Case currentOS
                    Case osType.Android
                        If cultureJp Then
                            bmp = My.Resources.bt_and_j
                        Else
                            bmp = My.Resources.bt_and_e
                        End If
                    Case osType.IOS
                        If cultureJp Then
                            bmp = My.Resources.bt_ios_j
                        Else
                            bmp = My.Resources.bt_ios_e
                        End If
                    Case osType.Mac
                        If cultureJp Then
                            bmp = My.Resources.bt_mac_j
                        Else
                            bmp = My.Resources.bt_mac_e
                        End If
                    Case osType.Windows
                        If cultureJp Then
                            bmp = My.Resources.bt_win_j
                        Else
                            bmp = My.Resources.bt_win_e
                        End If
                    ' An OS outside the four known types leaves bmp Nothing, so the picture box
                    ' keeps its old image while the form is reset to its original size.
                    Case Else
                        bmp = Nothing
                End Select

            Case picType.rm
                Select Case currentOS
                    Case osType.Android
                        If cultureJp Then
                            bmp = My.Resources.rm_and_j
                        Else
                            bmp = My.Resources.rm_and_e
                        End If
                    Case osType.IOS
                        If cultureJp Then
                            bmp = My.Resources.rm_ios_j
                        Else
                            bmp = My.Resources.rm_ios_e
                        End If
                    Case osType.Mac
                        If cultureJp Then
                            bmp = My.Resources.rm_mac_j
                        Else
                            bmp = My.Resources.rm_mac_e
                        End If
                    Case osType.Windows
                        If cultureJp Then
                            bmp = My.Resources.rm_win_j
                        Else
                            bmp = My.Resources.rm_win_e
                        End If
                    Case Else
                        bmp = Nothing
                End Select


            Case picType.cd
                Select Case currentOS
                    Case osType.Android
                        If cultureJp Then
                            bmp = My.Resources.cd_and_j
                        Else
                            bmp = My.Resources.cd_and_e
                        End If
                    Case osType.IOS
                        If cultureJp Then
                            bmp = My.Resources.cd_ios_j
                        Else
                            bmp = My.Resources.cd_ios_e
                        End If
                    Case osType.Mac
                        If cultureJp Then
                            bmp = My.Resources.cd_mac_j
                        Else
                            bmp = My.Resources.cd_mac_e
                        End If
                    Case osType.Windows
                        If cultureJp Then
                            bmp = My.Resources.cd_win_j
                        Else
                            bmp = My.Resources.cd_win_e
                        End If
                    Case Else
                        bmp = Nothing
                End Select

            Case picType.ch
                Select Case currentOS
                    Case osType.Android
                        If cultureJp Then
                            bmp = My.Resources.ch_and_j
                        Else
                            bmp = My.Resources.ch_and_e
                        End If
                    Case osType.IOS
                        If cultureJp Then
                            bmp = My.Resources.ch_ios_j
                        Else
                            bmp = My.Resources.ch_ios_e
                        End If
                    Case osType.Mac
                        If cultureJp Then
                            bmp = My.Resources.ch_mac_j
                        Else
                            bmp = My.Resources.ch_mac_e
                        End If
                    Case osType.Windows
                        If cultureJp Then
                            bmp = My.Resources.ch_win_j
                        Else
                            bmp = My.Resources.ch_win_e
                        End If
                    Case Else
                        bmp = Nothing
                End Select
        End Select

        ' These are the extra width (f) and height (t) the form needs so that the picture fits
        ' inside the tab page.
        Dim f As Integer = 0, t As Integer = 0                ' 表示のためフォームを拡大する値

        ' With no picture box or no image, f and t stay 0, so the form is set back to orgForm.
        If IsNothing(picbox) Or IsNothing(bmp) Then                   '  イメージが無い場合
        Else                                   ' 画面に応じたイメージを設定する

            picbox.Image = bmp                                                    ' R.2.0
            ' The picture box takes the image's own size, so the form growth below follows the
            ' image's dimensions.
            picbox.Size = bmp.Size
            ' Example: a picture at X=20 with width 400 on a tab that started 380 wide gives f =
            ' 20 + 400 + 10 - 380 = 50. The form widens by 50, and a negative result is clamped to
            ' 0 so the form never shrinks below its start size.
            f = picbox.Location.X + picbox.Width + 10 - orgTab.Width
            t = picbox.Location.Y + picbox.Height + 30 - orgTab.Height
            If f < 0 Then f = 0
            If t < 0 Then t = 0
        End If
        ' The growth is added to orgForm rather than the current size, so repeated calls don't
        ' build up, and each page is sized only for its own picture.
        Width = orgForm.Width + f                                   '  上記で計算した拡大分だけフォームを拡大する
        Height = orgForm.Height + t
    End Sub

    '  　フォームの初期化
    Private Sub formConnect_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Debug.WriteLine(System.Reflection.MethodBase.GetCurrentMethod.Name)
        ' Both sizes must be stored before the first updatePicture call, which measures against
        ' them.
        orgForm = Size                                     ' フォームの初期サイズ
        orgTab = tabConnect.Size                          ' タブの初期サイズ

        tabConnectIndex = 0                               ' 先頭のタブページ
        tabConnect.SelectedIndex = 0                      ' 先頭のタブページ(指定することでタブ変更イベント発生)

        ' The handler is called directly so that page 0 is set up even when assigning
        ' SelectedIndex raises no change event.
        tabConnect_SelectedIndexChanged(sender, e)
    End Sub

    '  タブページの変更中に発生するイベント
    Private Sub tabConnect_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tabConnect.Selecting

        ' Every user tab click is cancelled unless it is tabConnectIndex, so the wizard moves only
        ' through the buttons and the connection result.
        Debug.WriteLine(System.Reflection.MethodBase.GetCurrentMethod.Name)

        '  ユーザによる操作ではタブページを変更出来ないようにする
        If e.TabPageIndex <> tabConnectIndex Then e.Cancel = True
    End Sub

    'タブページの変更後に発生するイベント
    Private Sub tabConnect_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabConnect.SelectedIndexChanged

        Debug.WriteLine(System.Reflection.MethodBase.GetCurrentMethod.Name)
        ' Page setup runs only when code has set tabConnectIndex before SelectedIndex. Any change
        ' that doesn't match it is ignored here.
        If tabConnect.SelectedIndex <> tabConnectIndex Then Exit Sub                                              ' 表示中のページでなければ終了

        ' Each Case sets up one wizard page, matching the page index held in tabConnectIndex.
        Select Case tabConnectIndex

            Case 0                                                '   0.OSタイプの確認

                updatePicture(pictureBox0, picType.bt)                                                 ' 画像表示

                '現在のOSのタイプに応じて選択状態を設定
                If currentOS = osType.IOS Then
                    ' Checking a radio raises radioOs_CheckedChanged, which stores currentOS
                    ' again, redraws the picture and enables buttonOK0.
                    radioOsIOS.Checked = True
                ElseIf currentOS = osType.Android Then
                    radioOsAndroid.Checked = True
                ElseIf currentOS = osType.Windows Then
                    radioOsWin.Checked = True
                ElseIf currentOS = osType.Mac Then
                    radioOsMAC.Checked = True
                End If

                If reqOperation = operationType.conAppSkipOS Then     ' OS選択画面スキップのとき
                    ' Setting SelectedIndex here raises this handler again for page 1 before the
                    ' current call returns.
                    tabConnectIndex += 1                              ' 次の画面へ
                    tabConnect.SelectedIndex = tabConnectIndex
                End If

            Case 1                                                '   1.設定ボタンの確認
                updatePicture(pictureBox1, picType.rm)

                ' For conSP the prompt names no access point, and otherwise it includes
                ' apName(apID), so apID must index apName on that path.
                If reqOperation = operationType.conSP Then
                    If cultureJp Then
                        textMes1.Text = "3. 登録するUSB2BTのボタン (Dev番号) を選択して下さい。"
                    Else
                        textMes1.Text = "3. Please select a button of USB2BT to register."
                    End If
                Else
                    If cultureJp Then
                        textMes1.Text = "3. " + apName(apID) + "を登録するUSB2BTのボタン (Dev番号) を選択して下さい。"
                    Else
                        textMes1.Text = "3. Please select a button of USB2BT to register " + apName(apID) + "."
                    End If
                End If

                '   接続先のデバイスIDに「未設定」を優先して代入し、デバイス名をラジオボタンに設定


                devID = -1                                                                             ' いったん -1
                ' The slot is chosen in order: apID if it lies in 0 to 2, else the first slot
                ' whose name is textNotConfigured, else -1. Example: apID = -1 with names {"A",
                ' textNotConfigured, textNotConfigured} gives devID = 1 and checks Dev2.
                If apID >= 0 And apID < 3 Then devID = apID                                              ' 先ずSSID選択時のデバイスを指定

                For i As Integer = 0 To 2                                                               '  デバイス名をラジオボタンにコピー
                    If apName(i) = textNotConfigured And devID = -1 Then
                        devID = i
                    End If
                    ' The label reads, for example, "Dev2 : " followed by that slot's name.
                    Dim menu = "Dev" + CStr(i + 1) + " : " + apName(i)
                    Select Case i
                        Case 0
                            radioDev1.Text = menu
                        Case 1
                            radioDev2.Text = menu
                        Case 2
                            radioDev3.Text = menu
                    End Select
                Next

                ' Checking a radio raises radioDev_CheckedChanged, which sets devID again and
                ' enables buttonOK1, while devID = -1 checks none.
                Select Case devID
                    Case 0
                        radioDev1.Checked = True
                    Case 1
                        radioDev2.Checked = True
                    Case 2
                        radioDev3.Checked = True
                End Select
            Case 2                                               '  USB2BTの起動の確認

                ' For osType.Mac the shared reqOperation is overwritten with conSP, so page 2 and
                ' the pairing run follow the smartphone path.
                If currentOS = osType.Mac Then reqOperation = operationType.conSP
                If reqOperation = operationType.conSP Then      '  スマートフォン登録のとき
                    updatePicture(pictureBox2, picType.ch)
                Else
                    updatePicture(pictureBox2, picType.cd)
                End If


            Case 3                                              '  接続結果の表示

                ' Passing Nothing makes updatePicture restore the form to its original size for
                ' the result page.
                updatePicture(Nothing, picType.no)                                 ' 画像をクリア

                ' 日本語でAndroidの場合 Web参照リンクを表示する
                If cultureJp = 1 And currentOS = osType.Android And result = 1 Then
                    buttonWebJisKB.Visible = True             '  Webの案内ボタンを表示
                    buttonWebJisKB.Select()                   '  フォーカスを移動

                Else
                    buttonWebJisKB.Visible = False            '  Webの案内UIを消す
                End If

        End Select
    End Sub

    '  OS選択で発生するイベント
    Private Sub radioOs_CheckedChanged(sender As Object, e As EventArgs) Handles radioOsIOS.CheckedChanged,
                                                                    radioOsAndroid.CheckedChanged,
                                                                    radioOsWin.CheckedChanged,
                                                                    radioOsMAC.CheckedChanged              '  ラジオ釦選択イベント処理

        ' This runs for every radio whose state changes, and the outcome depends only on which one
        ' is checked at that moment; none checked counts as Mac.
        If radioOsIOS.Checked Then                                      'IOS?
            currentOS = osType.IOS
        ElseIf radioOsAndroid.Checked Then
            currentOS = osType.Android
        ElseIf radioOsWin.Checked Then
            currentOS = osType.Windows
        Else
            currentOS = osType.Mac
        End If

        updatePicture(pictureBox0, picType.bt)

        buttonOK0.Enabled = True
    End Sub

    Private Sub radioDev_CheckedChanged(sender As Object, e As EventArgs) Handles radioDev1.CheckedChanged,
                                                                radioDev2.CheckedChanged,
                                                                radioDev3.CheckedChanged

        ' If no radio is checked, devID keeps its previous value.
        If radioDev1.Checked Then
            devID = 0
        ElseIf radioDev2.Checked Then
            devID = 1
        ElseIf radioDev3.Checked Then
            devID = 2
        End If

        buttonOK1.Enabled = True
    End Sub

    'USB2BTとのペアリングを行い、接続ができるまで待つ、一定時間が経過したら終了する
    Private Sub TabPage2_Paint(sender As Object, e As PaintEventArgs) Handles TabPage2.Paint
        Dim t As Integer

        ' Paint fires on every repaint of page 2, so these guards ensure the run starts only while
        ' page 2 is the target page and has not yet finished.
        If tabConnect.SelectedIndex <> tabConnectIndex Then Exit Sub

        If tabConnectIndex >= 3 Then Exit Sub                                               '   すでに実行済なら終了

        ' DoEvents inside the loops can raise Paint again, and the mutex makes those nested calls
        ' return at once.
        If mutex Then Exit Sub                               ' すでに実行中なら終了
        mutex = True

        ' Failure text is set first and replaced only on success, so every early exit leaves a
        ' failure message on page 3.
        textMes3.Text = If(cultureJp, "USB2BTに接続できませんでした。",
                                             "Failed in connecting to USB2BT.")

        tabBreak = 0

        Try

            If reqOperation = operationType.conSP Then
                textMes2.Text = If(cultureJp, "ステップ５ 下記の画面で""" + devName + """をペアリングして下さい。",
                                                        "STEP5 Please pair """ + devName + """ on below menu. ")
            Else
                textMes2.Text = If(cultureJp, "準備中..", "Preparing..")
            End If
            If currentOS = osType.Mac Then
                textMes2.Text += If(cultureJp, "もし""" + devName + """が表示されないときはMACを再起動して下さい。",
                                                      "If """ + devName + """ is not displayed on menu, please reboot MAC.")
            End If

            Dim pinCode = 0
            ' A PIN flag of 1 is sent only for Japanese culture with iOS selected.
            If cultureJp And radioOsIOS.Checked Then pinCode = 1           'R.2.0


            SerialPort1Open()                            '  USB2BTへのコマンド送信用のシリアル通信ポートをオープン
            SerialPort1.ReadExisting()                   '   入力バッファに溜まったデータを捨てる
            ' Example: devID = 1 with pinCode 0 sends "N2,0".
            SerialPort1WriteLine("N" + CStr(devID + 1) + "," + CStr(pinCode))                  ' Nn,pinCode
            ' 60秒以内にs1:、s2:、s5:まで進まなければタイムアウトする
            t = getStartTime()

            textMes3.Text = If(cultureJp, "ペアリングできませんでした。", "Failed in pairing.")

            ' The first wait accepts s1:, s2: or s5:, and on timeout it jumps to connectionDone
            ' with result unchanged. This loop does not check tabBreak, so a cancel pressed here
            ' is acted on only later.
            Do
                Dim s As String = SerialPort1ReadLineTimeout()

                ' Only the first three characters of each line are compared.
                If Mid(s, 1, 3) = "s1:" Or Mid(s, 1, 3) = "s2:" Or Mid(s, 1, 3) = "s5:" Then Exit Do     ' s1 , s2 , s5:が返れば抜ける

                If Elapsed(t) >= TIMEOUT_CONNECT Then                      ' 60秒後にタイムアウト
                    GoTo connectionDone
                End If
                Application.DoEvents()
            Loop

            If reqOperation = operationType.conSP Then
                ' With pairingMode 0 the extra "P0,1" command is sent and one reply line is read
                ' and discarded.
                If pairingMode = 0 Then
                    SerialPort1WriteLine("P0,1")
                    SerialPort1ReadLineTimeout()
                End If

            Else
                ' When the chosen access point is textEnableUSB, success is declared right after
                ' "CUSB" is sent, without waiting for status lines.
                If apName(apID) = textEnableUSB Then               ' USBのとき
                    SerialPort1WriteLine("CUSB")

                    textMes3.Text = If(cultureJp, "接続しました！", "Connected!.")

                    result = 1
                    GoTo connectionDone
                Else
                    ' Otherwise the connect command is "C" followed by the chosen access point's
                    ' apBSSID entry.
                    SerialPort1WriteLine("C" + apBSSID(apID))                      ' 接続命令
                End If
            End If
            '   USB2BTからの接続状況を受け取る
            t = getStartTime()
            ' Reads on SerialPort1 wait at most 1000 ms, so the timeout and tabBreak checks below
            ' get a chance to run.
            SerialPort1.ReadTimeout = 1000
            Do
                Dim s As String = SerialPort1ReadLineTimeout()

                ' s2:, s3: and s4: restart the timer, so the limit measures time since the last
                ' progress line rather than total time. s5: is success, and an s1: line ends the
                ' run only when it begins with "s1:failed".
                Select Case Mid(s, 1, 3)                                '  処理状況の表示
                    Case "s2:"
                        t = getStartTime()
                        textMes2.Text = If(cultureJp, "接続中..", "Connecting..")

                    Case "s3:"
                        t = getStartTime()
                        If reqOperation <> operationType.conSP Then
                            textMes2.Text = If(cultureJp, "ステップ５ 下記の画面でOKを押して下さい。", "STEP5 Please push OK on below menu.")
                        End If
                    Case "s4:"
                        t = getStartTime()
                        textMes2.Text = If(cultureJp, "HID接続中..", "HID-connecting..")

                    Case "s5:"

                        textMes3.Text = If(cultureJp, "接続しました！", "Connected!.")

                        result = 1
                        Exit Do
                    Case "s1:"

                        If Mid(s, 1, 9) = "s1:failed" Then Exit Do                ' 失敗を示す文字が返ったら抜ける
                End Select

                ' Smartphone registration uses TIMEOUT_SMARTPHONE, and other operations use
                ' TIMEOUT_CONNECT.
                If Elapsed(t) >= If(reqOperation = operationType.conSP, TIMEOUT_SMARTPHONE, TIMEOUT_CONNECT) Then     ' 一定時間が経過したら抜ける
                    Exit Do
                End If
                If tabBreak Then
                    Exit Do
                End If

                Application.DoEvents()

            Loop
        Catch ex As Exception
            ' After an exception is reported, control falls through to connectionDone, so the port
            ' is still closed and mutex cleared.
            MsgException(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            formMain.checkException(ex)
        End Try

connectionDone:
        ' The read timeout goes back to TIMEOUT_COMMAND before the port is closed.
        SerialPort1.ReadTimeout = TIMEOUT_COMMAND
        SerialPort1Close()
        mutex = False

        ' A cancelled run disposes the form without showing the result page, leaving result as set
        ' so far.
        If tabBreak Then                                                                       ' 中断ならばフォームを破棄
            Dispose()
            Exit Sub
        End If
        ' Otherwise the wizard moves to page 3, where SelectedIndexChanged shows the result.
        tabConnectIndex = 3

        tabConnect.SelectedIndex = tabConnectIndex

    End Sub

    ' Nextボタン
    Private Sub buttonNext_Click(sender As Object, e As EventArgs) Handles buttonOK1.Click, buttonOK0.Click
        ' In OS-only mode, the OK button on page 0 finishes the wizard as a success.
        If reqOperation = operationType.onlyOS Then        '   OS選択のみのとき
            result = 1
            Dispose()
            Exit Sub
        End If
        ' Moving to the next page works because the index is raised before SelectedIndex is set.
        tabConnectIndex += 1
        tabConnect.SelectedIndex = tabConnectIndex

    End Sub

    '  Closeボタン
    Private Sub buttonClose_Click(sender As Object, e As EventArgs) Handles buttonCancel0.Click, buttonCancel1.Click, buttonOK3.Click
        ' Closing leaves result as it is, so Cancel returns 0 and OK on page 3 returns whatever
        ' the pairing run set.
        Dispose()
    End Sub

    Private Sub buttonCancel2_Click(sender As Object, e As EventArgs) Handles buttonCancel2.Click
        ' Only the flag is set here, and the pairing loop sees it, closes the port and disposes
        ' the form.
        tabBreak = 1
    End Sub

    Private Sub tabConnect_KeyUp(sender As Object, e As KeyEventArgs) Handles tabConnect.KeyUp

        ' Escape is ignored on page 2, so closing during pairing always goes through buttonCancel2
        ' and the port cleanup.
        If (e.KeyCode = Keys.Escape) And tabConnectIndex <> 2 Then Dispose()
    End Sub

    Private Sub buttonWebJisKB_Click(sender As Object, e As EventArgs) Handles buttonWebJisKB.Click
        ' Opens the guide page offered to Japanese Android users on the result page.
        System.Diagnostics.Process.Start("http://usb2bt-guide.example/usb2btp1_setup_j.html#jis_android")
    End Sub

End Class
