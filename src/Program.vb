''' <summary>
''' Allows only one running instance by trying to take a named mutex without waiting. An abandoned
''' mutex counts as taken. If another instance holds it, a message is shown and the program exits.
''' Otherwise formMain runs, and the mutex is released only when it was owned, but always closed.
''' </summary>
Module Program
    Sub Main()
        Dim objMutex As System.Threading.Mutex = New System.Threading.Mutex(False, "mutexUSB2BTPlus")
        Dim bMutex As Boolean = False

        Try
            Try
                'Mutexの所有権を要求する
                bMutex = objMutex.WaitOne(0, False)
            Catch ex As System.Threading.AbandonedMutexException
                '別のアプリケーションがMutexを解放しないで終了した場合
                bMutex = True
            End Try

            If bMutex = False Then
                '二重起動された時はアラート
                MessageBox.Show("既に起動しています。Already running.")
                Return
            End If
            'メイン
            Application.EnableVisualStyles()
            Application.SetCompatibleTextRenderingDefault(False)
            Application.Run(New formMain())
        Finally
            'Mutexを解放する
            If bMutex = True Then
                objMutex.ReleaseMutex()
            End If
            objMutex.Close()
        End Try
    End Sub
End Module
