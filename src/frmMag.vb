' A screen magnifier: this form marks a screen region, and on each tmrUpdate tick the screen
' pixels under its client area are copied into an offscreen bitmap and stretched onto a separate
' frmMagnifed window sized iZoom times larger. Init creates and shows that view, which then owns
' this form, and PrepareView sizes the view and rebuilds the buffer. PrepareView needs oView to
' exist and runs again whenever the size or zoom changes. Closing this form raises GlassClosing
' and closes the view.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel

Public Class frmMag

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ' Mono's NotifyIcon(IContainer) leaves the icon out of components, so Dispose would leave it in the tray.
        components.Add(ntfMain)
        Init()

    End Sub

    Dim oView As frmMagnifed
    ''' <summary>
    ''' Scales the client size into the view size, e.g. a 200x100 client at 2.5 gives a 500x250
    ''' view.
    ''' </summary>
    Public iZoom As Single = 2.0F
    Dim oBuffer As Bitmap
    Dim MagPos As New Point(0, 0)
    Dim ScreenPos As Point

    Private Declare Function GetDC Lib "user32" (ByVal Hwnd As Integer) As IntPtr
    Private Declare Function ReleaseDC Lib "user32" (ByVal hWnd As Integer, _
                                                     ByVal hDC As IntPtr) As Integer
    Private Declare Function BitBlt Lib "gdi32" (ByVal hDestDC As IntPtr, _
                                  ByVal x As Integer, _
                                  ByVal y As Integer, _
                                  ByVal width As Integer, _
                                  ByVal height As Integer, _
                                  ByVal srcDC As IntPtr, _
                                  ByVal srcx As Integer, _
                                  ByVal srcy As Integer, _
                                  ByVal dwRop As Integer) As Integer

    Const SRCCOPY As Int32 = &HCC0020


    'The glass closing event
    Public Event GlassClosing(ByVal sender As Object)


    Public Sub Init()
        'Create the view
        oView = New frmMagnifed()
        ' Making this form owned by the view keeps it above the view.
        oView.AddOwnedForm(Me)
        oView.Show()

        PrepareView()
    End Sub

    Public Sub PrepareView()
        'Resize the view
        Dim oSize As Size = Me.ClientSize
        oSize.Width = CType(oSize.Width * Me.iZoom, Int32)
        oSize.Height = CType(oSize.Height * Me.iZoom, Int32)
        oView.ClientSize = oSize


        'Re-init the offscreen drawing buffer
        If Not (oBuffer Is Nothing) Then oBuffer.Dispose()
        ' Math.Max keeps the bitmap at least 1x1, because a zero width or height, as with a
        ' minimized form, makes the Bitmap constructor throw.
        oBuffer = New Bitmap(Math.Max(Me.ClientSize.Width, 1), Math.Max(Me.ClientSize.Height, 1))
    End Sub

    Public Sub GrabRegion()
        Dim BufferHdc As IntPtr
        Dim ScreenHdc As IntPtr

        Dim BufferGraphics As Graphics
        Dim ClientOrigin As New Point(0, 0)

        Dim ViewGraphics As Graphics

        ScreenPos = Me.PointToScreen(ClientOrigin)
        ' Handle 0 gives the device context of the whole screen, which must be released once the
        ' copy is done.
        ScreenHdc = GetDC(0)

        BufferGraphics = Graphics.FromImage(oBuffer)
        ' If the copy draws nothing, the buffer shows black instead of the previous frame.
        BufferGraphics.Clear(Color.Black)
        ' While the HDC is held, the Graphics can't be used for GDI+ drawing, so ReleaseHdc must
        ' come before Dispose.
        BufferHdc = BufferGraphics.GetHdc()

        ' Copies a client-sized block from the screen at the client's screen origin into the
        ' buffer at 0,0.
        BitBlt(BufferHdc, _
               0, _
               0, _
               Me.ClientSize.Width, _
               Me.ClientSize.Height, _
               ScreenHdc, _
               ScreenPos.X, _
               ScreenPos.Y, _
               SRCCOPY)

        ReleaseDC(0, ScreenHdc)

        BufferGraphics.ReleaseHdc(BufferHdc)
        BufferHdc = Nothing

        BufferGraphics.Dispose()
        BufferGraphics = Nothing

        ViewGraphics = oView.CreateGraphics()
        ' Stretching the unzoomed buffer to the larger view size is what magnifies it.
        ViewGraphics.DrawImage(oBuffer, _
                               0, 0, _
                               oView.ClientSize.Width, oView.ClientSize.Height)
        ViewGraphics.Dispose()

    End Sub

    Private Sub tmrUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpdate.Tick
        Me.GrabRegion()
    End Sub

    Private Sub frmMag_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' SizeChanged can fire inside InitializeComponent, before Init has created oView.
        If Not (oView Is Nothing) Then
            Me.PrepareView()
        End If
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Each zoom item sets the zoom before UncheckAll, because UncheckAll writes the new zoom
        ' into the view's title.
        Me.iZoom = 1.5
        Me.PrepareView()
        Me.UncheckAll()
        Me.MenuItem1.Checked = True
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Me.iZoom = 2
        Me.PrepareView()
        Me.UncheckAll()
        Me.MenuItem2.Checked = True
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Me.iZoom = 2.5
        Me.PrepareView()
        Me.UncheckAll()
        Me.MenuItem3.Checked = True
    End Sub

    Private Sub frmMag_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        RaiseEvent GlassClosing(Me)
        Me.oView.Close()
    End Sub

    Private Sub ntfMain_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ntfMain.DoubleClick
        Me.Show()
        Me.oView.Show()
    End Sub

    Public Sub UncheckAll()
        Me.MenuItem1.Checked = False
        Me.MenuItem2.Checked = False
        Me.MenuItem3.Checked = False
        Me.MenuItem7.Checked = False

        ' For a zoom of 1.5 this gives "Magnification 1.5x".
        Me.oView.Text = String.Format("Magnification {0:0.0}x", Me.iZoom)
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        ' Hiding the tray icon first stops it from lingering after the exit.
        ntfMain.Visible = False
        Windows.Forms.Application.Exit()
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Me.iZoom = 3
        Me.PrepareView()
        Me.UncheckAll()
        Me.MenuItem7.Checked = True
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Dim oAboutDlg As frmAbout

        oAboutDlg = New frmAbout()
        oAboutDlg.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        oAboutDlg.Dispose()
        oAboutDlg = Nothing
    End Sub
End Class
