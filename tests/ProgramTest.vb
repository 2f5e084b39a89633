Imports Stubs

''' <summary>A fresh main window and two stand-in devices, 127.0.0.2 and 127.0.0.3, for each test.</summary>
<Collection("program")>
Public MustInherit Class ProgramTest
    Implements IDisposable
    Protected ReadOnly Stub As New DeviceStub("127.0.0.2", "127.0.0.3")
    Protected ReadOnly Main As FrmMain

    Protected Sub New()
        Main = Ui.Run(Function()
                          App.Forms.FrmMain = Nothing
                          ClsPub.SetMode = 0
                          App.Forms.FrmMain.Show()
                          Return App.Forms.FrmMain
                      End Function)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A failed test may leave a dialog or a message box open: close them for the next test.
        Ui.Run(Sub()
                   For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x IsNot Main).ToArray()
                       f.Close()
                   Next
               End Sub)
        Stub.Stop()
    End Sub

    Protected Function Device(ByVal i As Integer) As Device
        Return Stub.Devices(i)
    End Function

    ''' <summary>Clicks 搜索服务器 and returns the list's rows, as texts.</summary>
    Protected Function Search() As String()()
        Ui.Run(Sub() Main.TSNetSearch.PerformClick())
        Return Ui.Run(Function() Main.LVList.Items.Cast(Of ListViewItem).Select(
            Function(item) item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()).ToArray())
    End Function

    ''' <summary>A left click on row i of the list.</summary>
    Protected Sub ClickRow(ByVal i As Integer)
        Ui.Run(Sub() Main.LVList.Items(i).Selected = True)
        Ui.Raise(Main.LVList, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
    End Sub

    ''' <summary>Waits for the system's handler to be called and returns what it opened.</summary>
    Protected Function OpenedWith() As String
        For i As Integer = 1 To 100
            If IO.File.Exists(Ui.Opened) Then Return IO.File.ReadAllText(Ui.Opened).Trim()
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function
End Class
