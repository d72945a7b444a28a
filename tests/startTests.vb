<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class startTests
    ''' <summary>
    ''' One adapter state shared by the tests: a name line, dev lines in R:DEV's field order
    ''' (button, enable, mode, shortcut, address, host), and host lines. Dev2's enable 2 shows as
    ''' this PC via USB and Dev3's 0 as No connection. The host on Dev1 is left out of the host
    ''' entries.
    ''' </summary>
    Public Const STATE = "name USB2BT-1A2B" & vbLf &
        "dev 1 1 0 FFFF AA:BB:CC:00:00:01 Taro's iPhone" & vbLf &
        "dev 2 2 0 FFFF - -" & vbLf &
        "dev 3 0 0 FFFF - -" & vbLf &
        "host AA:BB:CC:00:00:01 Taro's iPhone" & vbLf &
        "host AA:BB:CC:00:00:02 Office PC" & vbLf

    <Fact>
    Sub convKeyChar_names_the_modifiers_and_the_key()
        ' Set up as formMain_Load does it, without a window.
        updateCulture()
        initKeyTable()
        Assert.Equal("shift-L,a", convKeyChar(&H204))
        Assert.Equal("ctrl-L,win-R,ENTER", convKeyChar(&H8128))
        Assert.Equal("01", convKeyChar(&H1))
    End Sub

    <Fact>
    Sub start_shows_the_adapters_name_buttons_and_hosts()
        Using adapter As New standIn(STATE)
            ui.run(Sub()
                       Dim main = find(Of formMain)()
                       expect(main, Function() main.labelDevName.Text, "USB2BT : USB2BT-1A2B")
                       expect(main, Function() String.Join("|", main.listDevice.Items.Cast(Of String)),
                              "Dev1 : Taro's iPhone|Dev2 : this PC via USB|Dev3 : No connection|Office PC|this PC via USB")
                       Assert.Equal("/dev/ttyUSB9", comPort)
                   End Sub)
        End Using
    End Sub
End Class
