' A template window that draws its own title bar. It uses a header panel coloured from MyColor, a
' title label, and close, minimise and maximise buttons with three-state images. Dragging the
' header with the left button moves the window through a Windows system move, and double-clicking
' it toggles maximised state. getImage reads image arrays that callers must first store in
' imageMap.
Imports System.Runtime.InteropServices
Public Class FrmTemp

    Public Const WS_CLIPCHILDREN As Integer = &H2000000       '使子控件不会重叠的风格值。 
    Public Const WS_MINIMIZEBOX As Integer = &H20000
    Public Const WS_MAXIMIZEBOX As Integer = &H10000
    Public Const WS_SYSMENU As Integer = &H80000
    Public Const CS_DBLCLKS As Integer = &H8
    Public Const WS_DROPSIZE As Integer = &H40000

    ''' <summary>
    ''' Read as 0xRRGGBB by ColorHx16toRGB: &amp;H666699 gives red 102, green 102, blue 153.
    ''' </summary>
    Public MyColor As Integer = &H666699
    Public Const WM_SYSCOMMAND As Integer = &H112
    Public Const SC_MOVE As Integer = &HF010
    Public Const HTCAPTION As Integer = 2

    ''' <summary>
    ''' Keys have the form path &amp; "_" &amp; type, and each value is an Image array; getImage is
    ''' the only reader shown.
    ''' </summary>
    Public imageMap As New Hashtable() '标题集合

    <System.Runtime.InteropServices.DllImport("user32.dll", SetLastError:=True, CharSet:=System.Runtime.InteropServices.CharSet.Auto)> _
    Public Shared Function ReleaseCapture() As Boolean
    End Function
    <System.Runtime.InteropServices.DllImport("user32.dll", SetLastError:=True, CharSet:=System.Runtime.InteropServices.CharSet.Auto)> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As IntPtr
    End Function

    Private Sub FrmTemp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PnlHead.BackColor = ColorHx16toRGB(MyColor) '背景颜色值
        ' The title is copied once at load, so later changes to Text do not reach the label.
        LabTitle.Text = Text '窗体标题
        If Me.MaximizeBox = False Then
            BntResize.Visible = False '不可以最大化时 最大化按钮隐藏      
        End If

        If Me.MinimizeBox = False Then '不可以最小化时 最小化按钮隐藏
            BntHide.Visible = False
        End If
    End Sub

    Private Sub PnlHead_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PnlHead.DoubleClick
        If Me.MaximizeBox = False Then Exit Sub '不可以最大化时 双击不切换
        If Not (Me.WindowState = FormWindowState.Maximized) Then '双击切换大小窗体
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub PnlHead_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PnlHead.MouseMove
        ' Runs on every mouse move over the header, but moveForm acts only while the left button
        ' is held.
        Call moveForm(e.Button, Me)
    End Sub

    Public Sub moveForm(ByVal eveType As Integer, ByVal formObj As Form)
        ' Only a left-button drag moves the window.
        If eveType = MouseButtons.Left Then
            ' The header panel holds mouse capture while the button is down; releasing it first
            ' lets the system move loop take over the mouse.
            ReleaseCapture()
            ' SC_MOVE plus HTCAPTION makes Windows run its own move loop as if the caption were
            ' dragged.
            SendMessage(formObj.Handle, WM_SYSCOMMAND, SC_MOVE + HTCAPTION, 0)
        End If
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' The minimise box and system-menu styles are forced on regardless of the designer's
            ' MaximizeBox and MinimizeBox settings.
            cp.Style = cp.Style Or WS_CLIPCHILDREN Or WS_MINIMIZEBOX Or WS_SYSMENU
            ' This assignment replaces the base class styles rather than ORing into them, so
            ' CS_DBLCLKS is the only class style left.
            cp.ClassStyle = CS_DBLCLKS   '双击最大化/回复
            Return cp
        End Get
    End Property
    '数值颜色转系统识别数值
    Public Function ColorHx16toRGB(ByVal HxColor As Long) As Color
        ' The input must lie between 0 and &HFFFFFF. A larger value makes the red part exceed 255,
        ' which Color.FromArgb rejects.
        Dim iRGB(2) As Short
        iRGB(0) = HxColor >> 16
        ' The Mod removes the red byte: for &H666699, shifting gives &H6666, and Mod 256 leaves
        ' &H66.
        iRGB(1) = (HxColor >> 8) Mod 256
        iRGB(2) = HxColor Mod 256
        Return Color.FromArgb(iRGB(0), iRGB(1), iRGB(2))
    End Function
    Private Sub closeImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BntClose.Click
        Me.Close()
    End Sub

    Private Sub closeImage_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BntClose.MouseMove
        ' Image suffix 0 is normal, 1 is hover and 2 is pressed. Moving over a pressed button
        ' swaps the pressed image back to hover.
        BntClose.Image = My.Resources.closeBut_1
    End Sub

    Private Sub closeImage_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BntClose.MouseLeave
        BntClose.Image = My.Resources.closeBut_0
    End Sub
    Private Sub closeImage_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BntClose.MouseDown
        BntClose.Image = My.Resources.closeBut_2 '正常打开时图片
    End Sub

    Private Sub hideImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BntHide.Click
        ' Shown only when MinimizeBox is True; the Load handler hides it otherwise.
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub hideImage_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BntHide.MouseMove
        BntHide.Image = My.Resources.hideBut_1
    End Sub

    Private Sub hideImage_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BntHide.MouseLeave
        BntHide.Image = My.Resources.hideBut_0
    End Sub
    Private Sub hideImage_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BntHide.MouseDown
        BntHide.Image = My.Resources.hideBut_2
    End Sub

    Private Sub reSizeImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BntResize.Click
        ' There is no MaximizeBox check here as in the double-click handler, because Load hides
        ' this button when maximising is off.
        If Not (Me.WindowState = FormWindowState.Maximized) Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub reSizeImage_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BntResize.MouseMove
        BntResize.Image = My.Resources.reSizeBut_1
    End Sub

    Private Sub reSizeImage_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BntResize.MouseLeave
        BntResize.Image = My.Resources.reSizeBut_0
    End Sub

    Private Sub reSizeImage_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BntResize.MouseDown
        BntResize.Image = My.Resources.reSizeBut_2
    End Sub
    '获取指定路径下的某种类型 的图片
    '输入 图片文件夹 type 含图片的文件夹的类型（如：标题_highLight 即标题的高亮背景图）
    '输出：图片列表 index：图片下标 利用这个下标可以获取到需要的图片
    Public Function getImage(ByVal imaPath As String, ByVal type As String, ByVal i As Integer) As Image
        ' A missing key leaves objs as Nothing, and an index out of range also throws. Both are
        ' caught, so the caller gets Nothing.
        Try
            ' For example, getImage("title", "highLight", 1) looks up "title_highLight" and
            ' returns the second image in its array.
            Dim objs() As Image = imageMap.Item(imaPath & "_" & type)
            Return objs(i)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
