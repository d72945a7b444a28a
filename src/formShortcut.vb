''' <summary>
''' Sends "H" plus the one-based index apID + 1 when shown, then polls the port with a zero
''' ReadTimeout and DoEvents until a button or closing sets reqEvent or a line starting with "H:"
''' arrives. Remove adds ",C" to the command. Cancel and an unrequested close send a bare "H". The
''' command ReadTimeout is restored before the form disposes itself.
''' </summary>
Public Class formShortcut

    Dim reqEvent As Boolean = False

    Private Sub formShortcut_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        SerialPort1WriteLine("H" & apID + 1)
        SerialPort1.ReadExisting()
        System.Threading.Thread.Sleep(100)
        SerialPort1.ReadTimeout = 0
        Do While Not reqEvent
            Dim response As String = ""
            Try
                response = SerialPort1.ReadLine
            Catch ex As TimeoutException
            End Try
            If Mid(response, 1, 2) = "H:" Then
                Exit Do
            End If
            Application.DoEvents()
        Loop
        ' Dispose raises no FormClosing, so the timeout is put back here too.
        SerialPort1.ReadTimeout = TIMEOUT_COMMAND
        Me.Dispose()
    End Sub

    Private Sub buttonRemove_Click(sender As Object, e As EventArgs) Handles buttonRemove.Click
        SerialPort1WriteLine("H" & apID + 1 & ",C")
        reqEvent = True
    End Sub

    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        SerialPort1WriteLine("H")
        reqEvent = True
    End Sub

    Private Sub formShortcut_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If reqEvent = False Then
            SerialPort1WriteLine("H")
            reqEvent = True
        End If
        SerialPort1.ReadTimeout = TIMEOUT_COMMAND
    End Sub

End Class
