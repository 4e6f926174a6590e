Imports System.Windows.Forms

''' <summary>
''' Always-on-top view that shows the enlarged copy of the region under the frame.
''' </summary>
Public Class frmMagnifed

    ''' <summary>
    ''' Opacity while the mouse is over the view; MouseLeave restores full opacity.
    ''' </summary>
    Public EnterOpacity As Double = 0.5

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmMagnifed_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter
        Me.Opacity = Me.EnterOpacity
    End Sub

    ''' <summary>
    ''' Only traces the cursor quadrant; it moves no window. Needs at least one owned form, which
    ''' frmMag adds in Init.
    ''' </summary>
    Public Sub AutoPark()
        ' This function determines the quadrant the cursor is in and writes it to the trace output...

        Dim ccp As Point = System.Windows.Forms.Cursor.Position
        Dim srf As Rectangle = Screen.PrimaryScreen.WorkingArea

        ' Parking locations
        Dim pPos As Point = Me.OwnedForms(0).Location
        Dim pSize As Size = Me.OwnedForms(0).Size

        Dim cQuad As ScreenQuadrant = ScreenQuadrant.NotSet

        ' Halves of the primary working area split the quadrants; a point on the centre line
        ' counts as right or lower. With 1920x1040, (960, 100) is TopRight.
        Select Case ccp.X
            Case Is < (srf.Width \ 2) ' Less than the center of the screen...
                If ccp.Y < (srf.Height \ 2) Then
                    cQuad = ScreenQuadrant.TopLeft
                End If
        End Select

        If cQuad = ScreenQuadrant.NotSet Then
            Select Case ccp.X
                Case Is >= (srf.Width \ 2) ' At or beyond the center of the screen...
                    If ccp.Y < (srf.Height \ 2) Then
                        cQuad = ScreenQuadrant.TopRight
                    End If
            End Select
        End If

        If cQuad = ScreenQuadrant.NotSet Then
            Select Case ccp.X
                Case Is < (srf.Width \ 2) ' Less than the center of the screen...
                    If ccp.Y >= (srf.Height \ 2) Then
                        cQuad = ScreenQuadrant.LowerLeft
                    End If
            End Select
        End If

        If cQuad = ScreenQuadrant.NotSet Then
            Select Case ccp.X
                Case Is >= (srf.Width \ 2) ' At or beyond the center of the screen...
                    If ccp.Y >= (srf.Height \ 2) Then
                        cQuad = ScreenQuadrant.LowerRight
                    End If
            End Select
        End If

        ' The four checks cover every point, so NotSet never reaches the trace.
        Trace.WriteLine(String.Format("Cursor Quadrant : {0}", cQuad.ToString()))

    End Sub

    Private Sub frmMagnifed_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave
        Me.Opacity = 1.0F
    End Sub

    Private Enum ScreenQuadrant As Integer
        NotSet = 0
        TopLeft = 2
        TopRight = 4
        LowerLeft = 8
        LowerRight = 16
    End Enum
End Class
