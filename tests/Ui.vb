Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Threading.Tasks

''' <summary>
''' Runs the program's default forms on one thread with a message loop, as the program does, and
''' answers its message boxes the way a user would.
''' </summary>
Public Module Ui
    Private Host As Control
    Private UiThread As Thread

    ''' <summary>What the program opened with the system's handler, one line a call.</summary>
    Public ReadOnly Opened As String = Path.Combine(Path.GetTempPath(), "wifibc-opened.txt")

    Private Sub Start()
        ' Mono opens files and addresses with xdg-open from PATH: a recording one goes first.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "wifibc-handler")
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & Opened & "'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(dir, "xdg-open")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", dir & ":" & Environment.GetEnvironmentVariable("PATH"))
        ' The search and the device commands go to this machine (BroadcastIP in WIFIBC.exe.config).
        WIFI_BC.My.MySettings.Default("BroadcastIP") = "127.0.0.1"
        Dim ready As New ManualResetEvent(False)
        UiThread = New Thread(Sub()
                                 Host = New Control()
                                 Host.CreateControl()
                                 ready.Set()
                                 Application.Run()
                             End Sub)
        UiThread.IsBackground = True
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.Start()
        ready.WaitOne()
    End Sub

    ''' <summary>Runs f on the program's thread and returns what it returns.</summary>
    Public Function Run(Of T)(ByVal f As Func(Of T)) As T
        If Host Is Nothing Then Start()
        Return DirectCast(Host.Invoke(f), T)
    End Function

    Public Sub Run(ByVal a As Action)
        Run(Function()
                a()
                Return True
            End Function)
    End Sub

    ''' <summary>Starts a on the program's thread without waiting, for a click that opens a modal window.</summary>
    Public Function Post(ByVal a As Action) As Task
        If Host Is Nothing Then Start()
        Dim done As New TaskCompletionSource(Of Boolean)
        Host.BeginInvoke(New Action(Sub()
                                        Try
                                            a()
                                            done.SetResult(True)
                                        Catch ex As Exception
                                            done.SetException(ex)
                                        End Try
                                    End Sub))
        Return done.Task
    End Function

    ''' <summary>Raises a control's event on the program's thread through its protected On... method.</summary>
    Public Sub Raise(ByVal target As Control, ByVal handler As String, ByVal e As EventArgs)
        Run(Sub() GetType(Control).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e}))
    End Sub

    ''' <summary>Waits for the open form that fits, up to 20 seconds.</summary>
    Public Function WaitFor(ByVal fits As Func(Of Form, Boolean)) As Form
        For i As Integer = 1 To 200
            Dim found As Form = Run(Function()
                                        For Each f As Form In Application.OpenForms
                                            If f.Visible AndAlso fits(f) Then Return f
                                        Next
                                        Return Nothing
                                    End Function)
            If found IsNot Nothing Then Return found
            Thread.Sleep(100)
        Next
        Throw New TimeoutException("no such window opened")
    End Function

    ''' <summary>Waits for the next message box, answers it and returns its text.</summary>
    Public Function Answer(Optional ByVal result As DialogResult = DialogResult.OK) As String
        Dim box As Form = WaitFor(Function(f) f.GetType().Name = "MessageBoxForm")
        Return Run(Function()
                       Dim text As String = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                       box.DialogResult = result
                       Return text
                   End Function)
    End Function

    ''' <summary>Runs a click that opens message boxes, answers them with OK and returns their texts.</summary>
    Public Function Answered(ByVal click As Action, ByVal boxes As Integer) As String()
        Dim posted As Task = Post(click)
        Dim texts() As String = Enumerable.Range(1, boxes).Select(Function(i) Answer()).ToArray()
        Finish(posted)
        Return texts
    End Function

    ''' <summary>Waits for a posted action to end and passes on its exception.</summary>
    Public Sub Finish(ByVal posted As Task)
        If Not posted.Wait(30000) Then Throw New TimeoutException("the action did not end")
    End Sub

    ''' <summary>Closes the program's windows and ends its thread, before the test domain unloads.</summary>
    Public Sub [Stop]()
        If Host Is Nothing Then Exit Sub
        ' Disposed here, the default forms are not left to finalizers that fail as the domain unloads.
        Run(Sub()
                App.Forms.FrmSetAP = Nothing
                App.Forms.FrmSet = Nothing
                App.Forms.FrmPwd = Nothing
                App.Forms.FrmIP = Nothing
                App.Forms.FrmMain = Nothing
                Application.ExitThread()
            End Sub)
        UiThread.Join()
        Host = Nothing
    End Sub
End Module

''' <summary>Every test class joins this collection, so the program's thread ends after the last test.</summary>
<CollectionDefinition("program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramThread)
End Class

Public Class ProgramThread
    Implements IDisposable
    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Stop()
    End Sub
End Class
