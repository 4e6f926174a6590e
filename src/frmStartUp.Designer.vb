Partial Class frmStartUp

#Region " Windows Form Designer generated code "

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Friend WithEvents mnuTray As System.Windows.Forms.ContextMenu
	Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
	Friend WithEvents ntfMain As System.Windows.Forms.NotifyIcon
	Friend WithEvents mnuOpaque100 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuOpaque75 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuOpaque50 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuOpaque25 As System.Windows.Forms.MenuItem
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStartUp))
		Me.ntfMain = New System.Windows.Forms.NotifyIcon(Me.components)
		Me.mnuTray = New System.Windows.Forms.ContextMenu
		Me.MenuItem1 = New System.Windows.Forms.MenuItem
		Me.MenuItem2 = New System.Windows.Forms.MenuItem
		Me.MenuItem3 = New System.Windows.Forms.MenuItem
		Me.MenuItem7 = New System.Windows.Forms.MenuItem
		Me.MenuItem4 = New System.Windows.Forms.MenuItem
		Me.mnuOpaque100 = New System.Windows.Forms.MenuItem
		Me.MenuItem8 = New System.Windows.Forms.MenuItem
		Me.MenuItem5 = New System.Windows.Forms.MenuItem
		Me.MenuItem6 = New System.Windows.Forms.MenuItem
		Me.MenuItem9 = New System.Windows.Forms.MenuItem
		Me.mnuOpaque75 = New System.Windows.Forms.MenuItem
		Me.MenuItem11 = New System.Windows.Forms.MenuItem
		Me.mnuOpaque50 = New System.Windows.Forms.MenuItem
		Me.mnuOpaque25 = New System.Windows.Forms.MenuItem
		'
		'ntfMain
		'
		Me.ntfMain.ContextMenu = Me.mnuTray
		Me.ntfMain.Icon = CType(resources.GetObject("ntfMain.Icon"), System.Drawing.Icon)
		Me.ntfMain.Text = "M2ScreenMag"
		Me.ntfMain.Visible = True
		'
		'mnuTray
		'
		Me.mnuTray.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem11, Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem7, Me.MenuItem4, Me.MenuItem9, Me.mnuOpaque100, Me.mnuOpaque75, Me.mnuOpaque50, Me.mnuOpaque25, Me.MenuItem8, Me.MenuItem5, Me.MenuItem6})
		'
		'MenuItem1
		'
		Me.MenuItem1.Index = 1
		Me.MenuItem1.RadioCheck = True
		Me.MenuItem1.Text = "1.5x Zoom"
		'
		'MenuItem2
		'
		Me.MenuItem2.Checked = True
		Me.MenuItem2.Index = 2
		Me.MenuItem2.RadioCheck = True
		Me.MenuItem2.Text = "2.0x Zoom"
		'
		'MenuItem3
		'
		Me.MenuItem3.Index = 3
		Me.MenuItem3.RadioCheck = True
		Me.MenuItem3.Text = "2.5x Zoom"
		'
		'MenuItem7
		'
		Me.MenuItem7.Index = 4
		Me.MenuItem7.RadioCheck = True
		Me.MenuItem7.Text = "3.0x Zoom"
		'
		'MenuItem4
		'
		Me.MenuItem4.Index = 5
		Me.MenuItem4.Text = "-"
		'
		'mnuOpaque100
		'
		Me.mnuOpaque100.Index = 7
		Me.mnuOpaque100.RadioCheck = True
		Me.mnuOpaque100.Text = "100%"
		'
		'MenuItem8
		'
		Me.MenuItem8.Index = 11
		Me.MenuItem8.Text = "-"
		'
		'MenuItem5
		'
		Me.MenuItem5.Index = 12
		Me.MenuItem5.Text = "About"
		'
		'MenuItem6
		'
		Me.MenuItem6.Index = 13
		Me.MenuItem6.Text = "Exit"
		'
		'MenuItem9
		'
		Me.MenuItem9.Enabled = False
		Me.MenuItem9.Index = 6
		Me.MenuItem9.Text = "Form Opacity"
		'
		'mnuOpaque75
		'
		Me.mnuOpaque75.Index = 8
		Me.mnuOpaque75.RadioCheck = True
		Me.mnuOpaque75.Text = "75%"
		'
		'MenuItem11
		'
		Me.MenuItem11.Enabled = False
		Me.MenuItem11.Index = 0
		Me.MenuItem11.Text = "Zoom"
		'
		'mnuOpaque50
		'
		Me.mnuOpaque50.Checked = True
		Me.mnuOpaque50.Index = 9
		Me.mnuOpaque50.RadioCheck = True
		Me.mnuOpaque50.Text = "50%"
		'
		'mnuOpaque25
		'
		Me.mnuOpaque25.Index = 10
		Me.mnuOpaque25.RadioCheck = True
		Me.mnuOpaque25.Text = "25%"
		'
		'frmStartUp
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(160, 72)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.Name = "frmStartUp"
		Me.ShowInTaskbar = False
		Me.Text = "frmStartUp"

	End Sub

#End Region

End Class
