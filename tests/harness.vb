Imports System.Diagnostics
Imports System.IO
Imports System.Threading

''' <summary>
''' The adapter stand-in (stubs/usb2bt) on a pty linked at link, with what it logs and its state
''' file. What a person does on the other side goes in through say.
''' </summary>
Public Class standIn
    Implements IDisposable

    Private ReadOnly proc As Process
    Private ReadOnly lines As New List(Of String)
    Public ReadOnly stateFile As String = Path.GetTempFileName()

    Public Sub New(state As String, Optional link As String = "/dev/ttyUSB9")
        File.WriteAllText(stateFile, state)
        Dim dir = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(dir, "stubs/usb2bt/usb2bt"))
            dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
        Loop
        Dim info As New ProcessStartInfo(Path.Combine(dir, "stubs/usb2bt/usb2bt"), "-w 2 -s " & stateFile & " " & link)
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        info.RedirectStandardOutput = True
        proc = Process.Start(info)
        AddHandler proc.OutputDataReceived, Sub(s, e)
                                                SyncLock lines
                                                    If e.Data IsNot Nothing Then lines.Add(e.Data)
                                                End SyncLock
                                            End Sub
        proc.BeginOutputReadLine()
        ui.waitUntil(Function() log().StartsWith("usb2bt:"), "the stand-in to start")
    End Sub

    Public Sub say(line As String)
        proc.StandardInput.WriteLine(line)
        proc.StandardInput.Flush()
    End Sub

    Public Function log() As String
        SyncLock lines
            Return String.Join(vbLf, lines)
        End SyncLock
    End Function

    ''' <summary>How many times the stand-in has logged this whole line.</summary>
    Public Function timesLogged(line As String) As Integer
        Return log().Split(vbLf).Count(Function(l) l = line)
    End Function

    ''' <summary>Waits until the stand-in has logged this whole line the given number of times.</summary>
    Public Sub waitLine(line As String, Optional times As Integer = 1)
        ui.waitUntil(Function() timesLogged(line) >= times, "the stand-in to log " & line)
    End Sub

    Public Function state() As String
        Return File.ReadAllText(stateFile)
    End Function

    ''' <summary>Freezes the stand-in, so that its port stays but answers nothing.</summary>
    Public Sub silence()
        Process.Start("kill", "-STOP " & proc.Id).WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Start("kill", "-CONT " & proc.Id).WaitForExit()
        proc.StandardInput.Close()
        proc.WaitForExit(5000)
    End Sub
End Class

''' <summary>Collects what the program writes with Debug.Write, MsgException's texts among it.</summary>
Public Class debugText
    Inherits TraceListener
    Private Shared ReadOnly text As New System.Text.StringBuilder

    Shared Sub New()
        Trace.Listeners.Add(New debugText)
    End Sub

    Public Overrides Sub Write(message As String)
        SyncLock text
            text.Append(message)
        End SyncLock
    End Sub

    Public Overrides Sub WriteLine(message As String)
        Write(message & vbLf)
    End Sub

    ''' <summary>What was written since the last call.</summary>
    Public Shared Function take() As String
        SyncLock text
            take = text.ToString()
            text.Clear()
        End SyncLock
    End Function
End Class

''' <summary>
''' Runs the program on the test thread, as Program.Main does, while a script on another thread
''' waits for its windows and uses them as a person would.
''' </summary>
Public Module ui
    Public Sub run(script As Action, Optional start As Action = Nothing)
        ' Module1 keeps its globals between runs in one process; a new start begins as the
        ' program's own start does.
        Module1.comPort = ""
        Module1.cultureJp = 0
        Module1.currentOS = Module1.osType.Invalid
        debugText.take()
        Dim failure As Exception = Nothing
        Dim driver As New Thread(Sub()
                                     Try
                                         script()
                                     Catch ex As Exception
                                         failure = ex
                                     End Try
                                     ' The windows close one at a time, the newest first, so each dialog
                                     ' returns to the window that opened it.
                                     Try
                                         Do While forms().Any()
                                             Dim f = forms().Last()
                                             act(f, AddressOf f.Close, False)
                                             waitUntil(Function() Not forms().Contains(f), "a window to close", 90)
                                         Loop
                                     Catch ex As Exception
                                         If failure Is Nothing Then failure = ex
                                     End Try
                                 End Sub)
        driver.Start()
        If start Is Nothing Then Program.Main() Else start()
        driver.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Function forms() As Form()
        ' The collection can change while it is read from this thread; then it is read again.
        Do
            Try
                Return Application.OpenForms.Cast(Of Form).ToArray()
            Catch ex As InvalidOperationException
            End Try
        Loop
    End Function

    Public Sub waitUntil(condition As Func(Of Boolean), what As String, Optional seconds As Integer = 20)
        Dim limit = DateTime.Now.AddSeconds(seconds)
        Do Until condition()
            If DateTime.Now > limit Then Throw New TimeoutException("waited for " & what)
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>The open window whose class is named typeName, once it is shown.</summary>
    Public Function find(typeName As String, Optional seconds As Integer = 20) As Form
        Dim found As Form = Nothing
        waitUntil(Function()
                      found = forms().LastOrDefault(Function(f) f.GetType().Name = typeName AndAlso f.IsHandleCreated AndAlso f.Visible)
                      Return found IsNot Nothing
                  End Function, typeName, seconds)
        Return found
    End Function

    Public Function find(Of T As Form)(Optional seconds As Integer = 20) As T
        Return find(GetType(T).Name, seconds)
    End Function

    ''' <summary>Runs a on the window's thread, and waits for it unless it opens a dialog.</summary>
    Public Sub act(f As Form, a As Action, Optional wait As Boolean = True)
        Dim r = f.BeginInvoke(a)
        If wait Then f.EndInvoke(r)
    End Sub

    Public Function read(Of R)(f As Form, fn As Func(Of R)) As R
        Return f.Invoke(fn)
    End Function

    ''' <summary>Waits until fn, run on the window's thread, gives expected.</summary>
    Public Sub expect(Of R)(f As Form, fn As Func(Of R), expected As R)
        Dim last As R
        Try
            waitUntil(Function()
                          last = read(f, fn)
                          Return Object.Equals(last, expected)
                      End Function, "", 20)
        Catch ex As TimeoutException
            Assert.Equal(expected, last)
        End Try
    End Sub

    ''' <summary>Clicks a button that opens a dialog or runs a loop, without waiting for it.</summary>
    Public Sub click(f As Form, b As Button)
        act(f, AddressOf b.PerformClick, False)
    End Sub

    ''' <summary>Waits for MsgBox's window, and returns the text that MsgException wrote.</summary>
    Public Function closeMessage() As String
        Dim box = find("MessageBoxForm")
        act(box, AddressOf box.Close)
        waitUntil(Function() Not forms().Contains(box), "the message to close")
        Return debugText.take()
    End Function
End Module
