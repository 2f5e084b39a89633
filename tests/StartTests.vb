''' <summary>
''' Checks that the main window, shown on the shared UI thread, displays the version label, the
''' list's column headers in order, and a loopback address in its adapter box.
''' </summary>
<Collection("program")>
Public Class StartTests
    <Fact>
    Public Sub MainWindowOpensWithVersionColumnsAndAdapters()
        ' Unlike ProgramTest, this does not reset App.Forms.FrmMain first, so it may reuse a form
        ' an earlier test left open.
        Dim main As FrmMain = Ui.Run(Function()
                                         App.Forms.FrmMain.Show()
                                         Return App.Forms.FrmMain
                                     End Function)
        Assert.Equal("版本：V2.5 2212", Ui.Run(Function() main.LabVersion.Text))
        Assert.Equal("MAC,IP地址,型 号,编 号,软件版本,时 间,内 存,工作模式,ModbusTCP",
                     Ui.Run(Function() String.Join(",", main.LVList.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text))))
        Assert.Equal("127.0.0.1", Ui.Run(Function() main.TSCBIP.Text))
    End Sub
End Class
