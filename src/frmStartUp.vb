''' <summary>
''' Runs as a hidden tray form that controls a magnifier glass (frmMag) and the view that owns it.
''' The zoom and opacity menu handlers store their choice in fields and call PrepareView, which
''' passes both values on once a glass exists. ShowMag creates or reshows the glass, listens for
''' GlassClosing and restores the last saved positions. ScreenHiding saves those positions and
''' clears bGlassVisible, so the next left click on the tray icon can reopen the glass.
''' </summary>
Public Class frmStartUp
    Inherits System.Windows.Forms.Form

	Private iZoom As Single = 2.0
	Dim oMag As frmMag

	''' <summary>
	''' An X of -999 means no position has been saved yet, so ShowMag leaves the glass where it
	''' opens.
	''' </summary>
	Dim ptGlass As New Point(-999, -1)
	Dim ptMagnified As New Point(-1, -1)
	Dim bGlassVisible As Boolean = False
	Dim dbOpacity As Double = 0.5

	<STAThread()> _
	Public Shared Sub Main()
		Application.Run(New frmStartUp)
	End Sub

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
		' Mono's NotifyIcon(IContainer) leaves the icon out of components, so Dispose would leave it in the tray.
		components.Add(ntfMain)

	End Sub

	Private Sub frmStartUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

	End Sub

	Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
		' Each zoom handler sets the factor, applies it, then checks only its own item, e.g. this
		' one gives 1.5.
		iZoom = 1.5
		PrepareView()
		UncheckAll()
		MenuItem1.Checked = True
	End Sub

	Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
		iZoom = 2.0
		PrepareView()
		UncheckAll()
		MenuItem2.Checked = True
	End Sub

	Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
		iZoom = 2.5
		PrepareView()
		UncheckAll()
		MenuItem3.Checked = True
	End Sub

	Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
		iZoom = 3.0
		PrepareView()
		UncheckAll()
		MenuItem7.Checked = True
	End Sub

	Public Sub UncheckAll()
		MenuItem1.Checked = False
		MenuItem2.Checked = False
		MenuItem3.Checked = False
		MenuItem7.Checked = False
	End Sub
	Public Sub UnCheckOpacity()
		mnuOpaque100.Checked = False
		mnuOpaque75.Checked = False
		mnuOpaque50.Checked = False
		mnuOpaque25.Checked = False
	End Sub
	Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
		' The icon is hidden before exiting so it does not stay in the tray.
		ntfMain.Visible = False
		Application.Exit()
	End Sub

	''' <summary>
	''' Does nothing until a glass exists, and it swallows any error from the glass or its owner;
	''' the stored zoom and opacity are applied again on the next ShowMag.
	''' </summary>
	Public Sub PrepareView()
		Try
			If oMag IsNot Nothing Then
				oMag.iZoom = iZoom
				oMag.PrepareView()
				Dim oFrmMagnified As frmMagnifed = oMag.Owner
				oFrmMagnified.EnterOpacity = dbOpacity

			End If
		Catch ex As Exception

		End Try

	End Sub

	Public Sub ShowMag()
		If bGlassVisible = False Then


			' On the first call oMag is Nothing, so Show throws and the catch creates the glass
			' with the current zoom.
			Try
				bGlassVisible = True
				oMag.Show()
			Catch ex As Exception
				oMag = New frmMag
				oMag.iZoom = iZoom
				oMag.Show()

			End Try
			AddHandler oMag.GlassClosing, AddressOf ScreenHiding
			' Once ScreenHiding has saved a position, for example (120, 80), the glass and its
			' owner reopen where they were closed.
			If ptGlass.X <> -999 Then
				oMag.Location = ptGlass
				oMag.Owner.Location = ptMagnified
			End If

			PrepareView()
		End If
	End Sub

	Private Sub frmStartUp_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		' Hiding on every activation keeps this form unseen, leaving only the tray icon.
		Me.Hide()
	End Sub

	Private Sub ntfMain_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ntfMain.MouseClick
		' Only the left button opens the glass: the right one gives the menu, and Mono raises its click
		' after the chosen item has run, even after Exit.
		If e.Button = MouseButtons.Left Then ShowMag()
	End Sub


	Public Sub ScreenHiding(ByVal sender As Object)
		ptGlass = oMag.Location
		' On exit the view may close first, leaving the glass without an owner.
		If oMag.Owner IsNot Nothing Then ptMagnified = oMag.Owner.Location
		bGlassVisible = False
	End Sub

	Private Sub mnuOpaque100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpaque100.Click
		UnCheckOpacity()
		mnuOpaque100.Checked = True
		dbOpacity = 1.0
		PrepareView()
	End Sub

	Private Sub mnuOpaque25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpaque25.Click
		UnCheckOpacity()
		mnuOpaque25.Checked = True
		dbOpacity = 0.25
		PrepareView()
	End Sub

	Private Sub mnuOpaque50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpaque50.Click
		UnCheckOpacity()
		mnuOpaque50.Checked = True
		dbOpacity = 0.5
		PrepareView()
	End Sub

	Private Sub mnuOpaque75_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpaque75.Click
		UnCheckOpacity()
		mnuOpaque75.Checked = True
		dbOpacity = 0.75
		PrepareView()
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
