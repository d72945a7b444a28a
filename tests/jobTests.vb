Imports System.Globalization
Imports System.Threading

''' <summary>Each job, from the program's own start, beside the adapter stand-in.</summary>
Public Class jobTests

    ''' <summary>
    ''' Waits for formMain and then for its list, which readState fills at the end of loading.
    ''' readState fills the list even when its read fails, with the three button entries, so a
    ''' filled list shows only that loading has finished, not that the state was read.
    ''' </summary>
    Private Shared Function loaded() As formMain
        Dim main = find(Of formMain)()
        expect(main, Function() main.listDevice.Items.Count > 0, True)
        Return main
    End Function

    ''' <summary>
    ''' Returns the read rather than its result, so expect can run it again on the window's thread
    ''' at each poll until readState has refilled the list.
    ''' </summary>
    Private Shared Function items(main As formMain) As Func(Of String)
        Return Function() String.Join("|", main.listDevice.Items.Cast(Of String))
    End Function

    ''' <summary>
    ''' Opens formConnect with the button, picks the OS, takes the button that formConnect offers
    ''' and waits for the result page.
    ''' </summary>
    Private Shared Function toResult(main As formMain, button As Button, os As Func(Of formConnect, RadioButton)) As formConnect
        ' Clicked without waiting, since showConnect stays inside the click until the dialog has
        ' disposed itself.
        click(main, button)
        Dim f = find(Of formConnect)()
        act(f, Sub() os(f).Checked = True)
        act(f, AddressOf f.buttonOK0.PerformClick)
        ' The second OK starts the adapter work, so it is not waited for; the script polls the tab
        ' index until the result page, index 3, appears.
        act(f, AddressOf f.buttonOK1.PerformClick, False)
        expect(f, Function() f.tabConnect.SelectedIndex, 3)
        Return f
    End Function

    ''' <summary>
    ''' A thread of its own holds the named mutex for the whole run, so the program, started on the
    ''' test thread, finds it taken. The script then expects a message box and no visible formMain.
    ''' </summary>
    <Fact>
    Sub a_second_start_stops_at_the_mutex()
        Dim release As New ManualResetEvent(False), owned As New ManualResetEvent(False)
        Dim holder As New Thread(Sub()
                                     Using m As New Mutex(False, "mutexUSB2BTPlus")
                                         m.WaitOne()
                                         owned.Set()
                                         release.WaitOne()
                                         m.ReleaseMutex()
                                     End Using
                                 End Sub)
        holder.Start()
        ' The run starts only once the mutex is held, or the program could take it first.
        owned.WaitOne()
        Try
            ui.run(Sub()
                       Dim box = find("MessageBoxForm")
                       Assert.DoesNotContain(Application.OpenForms.OfType(Of formMain), Function(m) m.Visible)
                       act(box, AddressOf box.Close)
                   End Sub)
        Finally
            ' Released in Finally, so the holder thread ends and frees the mutex for later tests
            ' even when the script fails. A Mutex can be released only by the thread that owns it,
            ' so the holder does it itself.
            release.Set()
            holder.Join()
        End Try
    End Sub

    <Fact>
    Sub the_port_scan_passes_over_a_silent_port()
        Using silent As New standIn(startTests.STATE, "/dev/ttyUSB8"), adapter As New standIn(startTests.STATE)
            silent.silence()
            ' An empty comPort makes SerialPort1Open scan instead of reusing the port an earlier
            ' test found.
            comPort = ""
            updateCulture()
            SerialPort1Open()
            SerialPort1Close()
            Assert.Equal("/dev/ttyUSB9", comPort)
        End Using
    End Sub

    <Fact>
    Sub pair_a_phone_to_a_button()
        Using adapter As New standIn(startTests.STATE)
            adapter.say("host AA:BB:CC:00:00:03 Hanako's Android")
            ui.run(Sub()
                       Dim main = loaded()
                       act(main, Sub() main.listDevice.SelectedIndex = 2)
                       Dim f = toResult(main, main.buttonPair, Function(c) c.radioOsAndroid)
                       ' formConnect starts from the button that was chosen in the main list.
                       Assert.True(read(f, Function() f.radioDev3.Checked))
                       Assert.Equal("Connected!.", read(f, Function() f.textMes3.Text))
                       ' The JIS keyboard guide is for Japanese only.
                       Assert.False(read(f, Function() f.buttonWebJisKB.Visible))
                       act(f, AddressOf f.buttonOK3.PerformClick)
                       ' readState runs after the dialog closes with result 1, so the list is
                       ' polled. The new host shows on Dev3 only, not among the host entries,
                       ' which hold just the hosts that no button has.
                       expect(main, items(main), "Dev1 : Taro's iPhone|Dev2 : this PC via USB|Dev3 : Hanako's Android|Office PC|this PC via USB")
                   End Sub)
            ' The state file now has Dev3 with enable 1, mode 0 and shortcut FFFF, in the field
            ' order of readState's R:DEV line.
            Assert.Contains("dev 3 1 0 FFFF AA:BB:CC:00:00:03 Hanako's Android", adapter.state())
        End Using
    End Sub

    <Fact>
    Sub pairing_with_nobody_in_range_fails()
        ' No host is said to be in range, so pairing fails. result stays 0, and showConnect does
        ' not read the state again.
        Using adapter As New standIn(startTests.STATE)
            ui.run(Sub()
                       Dim main = loaded()
                       Dim f = toResult(main, main.buttonPair, Function(c) c.radioOsIOS)
                       Assert.Equal("Failed in pairing.", read(f, Function() f.textMes3.Text))
                       Assert.Equal(0, read(f, Function() f.result))
                   End Sub)
            adapter.waitLine("< s1:failed")
        End Using
    End Sub

    ''' <summary>The s2:–s5: status lines must reach formConnect's wait for "Connected!".</summary>
    <Fact>
    Sub connect_a_known_host_and_then_this_PC_via_USB()
        ' List entry 3 is the known host that no button holds. ui.run has cleared currentOS, so
        ' buttonConnect asks for conApp and formConnect opens on the OS page.
        Using adapter As New standIn(startTests.STATE)
            ui.run(Sub()
                       Dim main = loaded()
                       act(main, Sub() main.listDevice.SelectedIndex = 3)
                       Dim f = toResult(main, main.buttonConnect, Function(c) c.radioOsWin)
                       ' Office PC goes to the first button that has no connection.
                       Assert.True(read(f, Function() f.radioDev3.Checked))
                       Assert.Equal("Connected!.", read(f, Function() f.textMes3.Text))
                       act(f, AddressOf f.buttonOK3.PerformClick)
                       ' The host moves to Dev3 and leaves the host entries, so entry 3 is now
                       ' this PC via USB.
                       expect(main, items(main), "Dev1 : Taro's iPhone|Dev2 : this PC via USB|Dev3 : Office PC|this PC via USB")

                       ' The OS is known now, so its page is skipped.
                       act(main, Sub() main.listDevice.SelectedIndex = 3)
                       ' currentOS is set now, so the click asks for conAppSkipOS and formConnect
                       ' opens on page 1, where the button is chosen.
                       click(main, main.buttonConnect)
                       f = find(Of formConnect)()
                       expect(f, Function() f.tabConnect.SelectedIndex, 1)
                       ' Putting this PC via USB on Dev1 frees Dev1's host, which comes back as a
                       ' host entry in the list checked below.
                       act(f, Sub() f.radioDev1.Checked = True)
                       act(f, AddressOf f.buttonOK1.PerformClick, False)
                       expect(f, Function() f.tabConnect.SelectedIndex, 3)
                       act(f, AddressOf f.buttonOK3.PerformClick)
                       expect(main, items(main), "Dev1 : this PC via USB|Dev2 : this PC via USB|Dev3 : Office PC|Taro's iPhone|this PC via USB")
                   End Sub)
            adapter.waitLine("> CUSB")
        End Using
    End Sub

    <Fact>
    Sub connecting_a_button_with_no_host_fails()
        ' The chosen entry is Dev3, which has no host in STATE, so the connection fails and result
        ' stays 0.
        Using adapter As New standIn(startTests.STATE)
            ui.run(Sub()
                       Dim main = loaded()
                       act(main, Sub() main.listDevice.SelectedIndex = 2)
                       Dim f = toResult(main, main.buttonConnect, Function(c) c.radioOsAndroid)
                       Assert.Equal(0, read(f, Function() f.result))
                   End Sub)
            adapter.waitLine("< s1:failed")
        End Using
    End Sub

    <Fact>
    Sub choose_the_OS_only()
        Using adapter As New standIn(startTests.STATE)
            ui.run(Sub()
                       Dim main = loaded()
                       click(main, main.buttonOS)
                       Dim f = find(Of formConnect)()
                       ' OK0 stays disabled until an OS is picked. A click on the result tab's
                       ' header is refused, since TabPage3 does not show.
                       Assert.False(read(f, Function() f.buttonOK0.Enabled))
                       act(f, Sub() f.tabConnect.SelectedIndex = 3)
                       Assert.False(read(f, Function() f.TabPage3.Visible))
                       act(f, Sub() f.radioOsMAC.Checked = True)
                       ' With onlyOS, OK0 ends the dialog, so the click is not waited for; the
                       ' script waits for formConnect to leave OpenForms instead.
                       act(f, AddressOf f.buttonOK0.PerformClick, False)
                       waitUntil(Function() Not Application.OpenForms.OfType(Of formConnect).Any(), "formConnect to close")
                       Assert.Equal(osType.Mac, currentOS)
                   End Sub)
            ' result = 1 reads the state again: once for the scan, once on load, once after.
            adapter.waitLine("> i", 3)
        End Using
    End Sub

    <Fact>
    Sub nicola_setup_reads_the_toggle_key()
        ' Dev1 is the entry that loading selects, so the wizard works on Dev1.
        Using adapter As New standIn(startTests.STATE)
            ui.run(Sub()
                       Dim main = loaded()
                       click(main, main.buttonNicola)
                       Dim f = find(Of formNicola)()
                       ' A click on another tab's header is refused until the wizard gets there.
                       act(f, Sub() f.tabNicola.SelectedIndex = 2)
                       Assert.False(read(f, Function() f.TabPage2.Visible))
                       act(f, Sub() f.radioUserToggle.Checked = True)
                       act(f, AddressOf f.buttonOK0.PerformClick)
                       ' No toggle key yet: FFFF shows as key 0.
                       expect(f, Function() f.textUserToggle.Text, "00")
                       adapter.waitLine("> H4")
                       adapter.say("key 0035")
                       expect(f, Function() f.textUserToggle.Text, "半角全角")
                       act(f, AddressOf f.buttonOK1.PerformClick)
                       expect(f, Function() f.labelMes.Visible, True)
                       act(f, AddressOf f.buttonOK2.PerformClick)
                       ' devMode is filled by readState after showForm returns, so this wait shows
                       ' that the new mode was read back.
                       waitUntil(Function() devMode(0) = 4, "devMode(0) to be read back")

                       ' OK on the key page before the worker has begun to watch still stops it.
                       click(main, main.buttonNicola)
                       f = find(Of formNicola)()
                       act(f, AddressOf f.buttonOK0.PerformClick)
                       act(f, AddressOf f.buttonOK1.PerformClick)
                       adapter.waitLine("> H", 2)
                       act(f, AddressOf f.buttonOK2.PerformClick)
                       ' showForm enables formMain again only after the dialog has disposed
                       ' itself.
                       expect(main, Function() main.Enabled, True)
                   End Sub)
            ' Monitoring is re-armed once for the key report, and not again on each empty poll.
            Assert.Equal(3, adapter.timesLogged("> H4"))
            ' The reported key 0035 is stored as toggle 35, and Dev1 keeps enable 1 with mode 4.
            Assert.Contains("toggle 35", adapter.state())
            Assert.Contains("dev 1 1 4 FFFF", adapter.state())
        End Using
    End Sub

    <Fact>
    Sub set_and_remove_a_shortcut_key()
        Using adapter As New standIn(startTests.STATE)
            ui.run(Sub()
                       Dim main = loaded()
                       ' Entry 1 is Dev2. formShortcut writes H2 from its Shown handler on the
                       ' port that buttonShortcut_Click opened, and the key said then becomes
                       ' Dev2's shortcut.
                       act(main, Sub() main.listDevice.SelectedIndex = 1)
                       click(main, main.buttonShortcut)
                       find(Of formShortcut)()
                       adapter.waitLine("> H2")
                       adapter.say("key 003A")
                       waitUntil(Function() adapter.state().Contains("dev 2 2 0 3A"), "the shortcut to be set")
                       ' formShortcut closes itself once the key is set, so the script waits for
                       ' it to leave OpenForms rather than closing it.
                       waitUntil(Function() Not Application.OpenForms.OfType(Of formShortcut).Any(), "formShortcut to close")

                       click(main, main.buttonShortcut)
                       Dim f = find(Of formShortcut)()
                       ' Remove sets Dev2's shortcut back to FFFF.
                       act(f, AddressOf f.buttonRemove.PerformClick)
                       waitUntil(Function() adapter.state().Contains("dev 2 2 0 FFFF"), "the shortcut to be removed")
                       ' NICOLA and the shortcut are a button's: a host entry can't start them.
                       act(main, Sub() main.listDevice.SelectedIndex = 3)
                       Assert.False(read(main, Function() main.buttonShortcut.Enabled))
                   End Sub)
        End Using
    End Sub

    <Fact>
    Sub the_debug_monitor_shows_what_the_adapter_says()
        Using adapter As New standIn(startTests.STATE)
            ui.run(Sub()
                       Dim main = loaded()
                       Dim seen = ""
                       ' Clicked without waiting, because DebugStart loops inside this click until
                       ' a second click or DebugStop ends it.
                       click(main, main.buttonDebug)
                       Try
                           adapter.waitLine("> R1")
                           adapter.say("key 0004")
                           waitUntil(Function()
                                         ' take clears what it returns, so each poll's text is
                                         ' added to seen.
                                         seen &= debugText.take()
                                         Return seen.Contains("R:key,0004")
                                     End Function, "the key report")
                           Assert.Contains("R:USB2BT,USB2BT-1A2B", seen)
                           ' A shortcut set while the monitor runs leaves the read timeout for the state read.
                           debugText.take()
                           click(main, main.buttonShortcut)
                           adapter.waitLine("> H1")
                           adapter.say("key 003A")
                           waitUntil(Function() debugText.take().Contains("R:END"), "the state to be read again")
                           ' The second click finds debuggingFlag set and calls DebugStop. That
                           ' returns at once, so this click is waited for.
                           act(main, AddressOf main.buttonDebug.PerformClick)
                       Finally
                           ' The loop runs inside the first click, so it is stopped even when a step fails.
                           DebugStop()
                       End Try
                       ' The text changes back only when DebugStart returns inside the first
                       ' click.
                       expect(main, Function() main.buttonDebug.Text, "Debug")
                   End Sub)
            adapter.waitLine("> D0")
        End Using
    End Sub

    <Fact>
    Sub errors_are_shown_and_a_lost_port_is_found_again()
        ui.run(Sub()
                   Assert.Contains("USB2BT is not connected.", closeMessage())
                   Dim main = loaded()
                   Using adapter As New standIn(startTests.STATE)
                       click(main, main.buttonShortcut)
                       Dim f = find(Of formShortcut)()
                       act(f, AddressOf f.buttonCancel.PerformClick)
                       ' The scan, and the state read again after the shortcut.
                       adapter.waitLine("> i", 2)
                       ' formMain is enabled again after showForm returns, so the click has
                       ' finished before the port is taken away.
                       expect(main, Function() main.Enabled, True)
                   End Using
                   ' The port is gone: the error is shown, and the next try scans again.
                   click(main, main.buttonShortcut)
                   Assert.Contains("buttonShortcut_Click,", closeMessage())
                   waitUntil(Function() comPort = "", "comPort to be cleared")
                   Using adapter As New standIn(startTests.STATE, "/dev/ttyUSB7")
                       click(main, main.buttonShortcut)
                       Dim f = find(Of formShortcut)()
                       ' Read as soon as the dialog shows, because SerialPort1Open runs before
                       ' showForm.
                       Assert.Equal("/dev/ttyUSB7", comPort)
                       act(f, AddressOf f.buttonCancel.PerformClick)
                       adapter.waitLine("> i", 2)
                   End Using
               End Sub)
    End Sub

    ''' <summary>
    ''' The JIS keyboard guide is offered in Japanese for Android once connected. Opening a URL
    ''' fails inside Mono 6.8's Process.Start, so the click itself is not tried here.
    ''' </summary>
    <Fact>
    Sub the_web_guide_is_offered_in_Japanese_for_Android()
        ' The Japanese run changes the test thread's culture, and Finally puts it back for the
        ' tests that follow on the same thread.
        Dim culture = Thread.CurrentThread.CurrentCulture
        Try
            Using adapter As New standIn(startTests.STATE)
                adapter.say("host AA:BB:CC:00:00:03 Hanako's Android")
                ui.run(Sub()
                           Dim main = loaded()
                           Dim f = toResult(main, main.buttonPair, Function(c) c.radioOsAndroid)
                           Assert.Equal("接続しました！", read(f, Function() f.textMes3.Text))
                           ' The guide button shows only in Japanese; the English pairing run
                           ' expects it hidden.
                           Assert.True(read(f, Function() f.buttonWebJisKB.Visible))
                       End Sub,
                       Sub()
                           ' Set in the start action, which runs on the test thread in place of
                           ' Program.Main, so the culture is in place before the program starts.
                           Thread.CurrentThread.CurrentCulture = New CultureInfo("ja-JP")
                           Program.Main()
                       End Sub)
            End Using
        Finally
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub
End Class
