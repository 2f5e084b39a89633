''' <summary>FrmTemp, FrmMain's window template.</summary>
<Collection("program")>
Public Class FrmTempTests
    ''' <summary>
    ''' The form is created and shown inside Ui.Run, so the same UI thread owns it when the tests
    ''' later read it through Ui.Run.
    ''' </summary>
    Private Shared Function Shown() As FrmTemp
        Return Ui.Run(Function()
                          Dim f As New FrmTemp
                          f.Show()
                          Return f
                      End Function)
    End Function

    <Fact>
    Public Sub CloseButtonClosesTheWindow()
        Dim f = Shown()
        Ui.Raise(f.BntClose, "OnClick", EventArgs.Empty)
        Assert.True(Ui.Run(Function() f.IsDisposed))
    End Sub

    <Fact>
    Public Sub DoubleClickOnTheHeaderMaximizes()
        Dim f = Shown()
        ' The pauses let the window finish showing and then finish maximizing, before its size is
        ' compared with the screen's working area.
        Threading.Thread.Sleep(1000)
        Ui.Raise(f.PnlHead, "OnDoubleClick", EventArgs.Empty)
        Threading.Thread.Sleep(1000)
        Assert.Equal(Ui.Run(Function() Screen.FromControl(f).WorkingArea.Size), Ui.Run(Function() f.Size))
        Ui.Run(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub ButtonImagesChangeOnHoverPressAndLeave()
        Dim f = Shown()
        For Each button In Ui.Run(Function() New PictureBox() {f.BntClose, f.BntHide, f.BntResize})
            Dim seen As New List(Of Image) From {Ui.Run(Function() button.Image)}
            Dim mouse As New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)
            For Each handler In {"OnMouseMove", "OnMouseDown", "OnMouseLeave"}
                Ui.Raise(button, handler, If(handler = "OnMouseLeave", EventArgs.Empty, mouse))
                seen.Add(Ui.Run(Function() button.Image))
            Next
            ' Four distinct images are required: the first, hover, pressed, and after leave. So
            ' the image after leaving must also differ from the first one.
            Assert.Equal(4, seen.Distinct().Count())
            Assert.All(seen, Sub(image) Assert.Equal(New Size(30, 22), image.Size))
        Next
        Ui.Run(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub GetImageReturnsTheStoredImageOrNothing()
        ' The form is never shown here, so imageMap and getImage are used directly. The key is the
        ' name, then "_", then the state.
        Dim f As New FrmTemp()
        Dim images() As Image = {New Bitmap(1, 1), New Bitmap(2, 2)}
        f.imageMap("title_highLight") = images
        Assert.Same(images(1), f.getImage("title", "highLight", 1))
        ' An unknown state and index 2 of a two-image array are both expected to give Nothing
        ' rather than throw.
        Assert.Null(f.getImage("title", "none", 0))
        Assert.Null(f.getImage("title", "highLight", 2))
    End Sub
End Class
