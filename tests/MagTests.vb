Imports System.IO

''' <summary>
''' The glass and its view: the screen copy, resizing, the glass's own tray menu and AutoPark.
''' </summary>
Public Class MagTests

    ''' <summary>
    ''' Sets a red 40x20 window over the glass, grabs, then reads the view's pixels off the screen
    ''' to see the patch doubled and nothing red past it.
    ''' </summary>
    <Fact>
    Public Sub GrabRegionBringsWhatLiesOverTheGlassIntoTheViewEnlarged()
        Ui.Run(Sub()
                   Dim oGlass As New frmMag()
                   oGlass.Show()
                   Dim oView As Form = oGlass.Owner
                   oView.Location = New Point(0, 0)
                   ' A red patch, 40x20, lies 10 pixels into the glass's client area.
                   Dim oPatch As New Form With {.FormBorderStyle = FormBorderStyle.None, .BackColor = Color.Red, .ShowInTaskbar = False,
                                                .StartPosition = FormStartPosition.Manual, .TopMost = True}
                   ' Owned by the glass, the patch stays above it, so the grab finds it there.
                   oGlass.AddOwnedForm(oPatch)
                   oPatch.Show()
                   ' Set once shown: set before, Mono now and then widened or moved the patch.
                   oPatch.Bounds = New Rectangle(oGlass.PointToScreen(New Point(10, 10)), New Size(40, 20))
                   ' With a condition that never holds, WaitFor is a plain 500 ms message pump,
                   ' giving the patch time to be placed and painted.
                   Ui.WaitFor(Function() False, 500)

                   oGlass.GrabRegion()
                   Ui.WaitFor(Function() False, 200)

                   ' At 2x the patch covers 20..100 across and 20..60 down in the view.
                   Dim oShot As New Bitmap(oView.ClientSize.Width, oView.ClientSize.Height)
                   Using oGraphics As Graphics = Graphics.FromImage(oShot)
                       ' Reads what the screen really shows over the view's client area, not what
                       ' the form believes it painted.
                       oGraphics.CopyFromScreen(oView.PointToScreen(Point.Empty), Point.Empty, oShot.Size)
                   End Using
                   ' The patch spans 10..50 by 10..30 in the glass. Doubled, that is 20..100 by
                   ' 20..60, so x 25 and 95 at y 40 lie just inside it, while (110, 40) is to its
                   ' right and (60, 70) is below it.
                   Assert.Equal(Color.Red.ToArgb(), oShot.GetPixel(25, 40).ToArgb())
                   Assert.Equal(Color.Red.ToArgb(), oShot.GetPixel(95, 40).ToArgb())
                   Assert.NotEqual(Color.Red.ToArgb(), oShot.GetPixel(110, 40).ToArgb())
                   Assert.NotEqual(Color.Red.ToArgb(), oShot.GetPixel(60, 70).ToArgb())
               End Sub)
    End Sub

    <Fact>
    Public Sub ResizingGlassResizesView()
        Ui.Run(Sub()
                   Dim oGlass As New frmMag()
                   oGlass.Show()
                   ' A 200x100 glass must give a 400x200 view, the zoom a new glass starts with.
                   oGlass.ClientSize = New Size(200, 100)
                   Assert.Equal(New Size(400, 200), oGlass.Owner.ClientSize)
               End Sub)
    End Sub

    <Fact>
    Public Sub GlassZoomItemWritesZoomIntoViewTitle()
        Ui.Run(Sub()
                   Dim oGlass As New frmMag()
                   oGlass.Show()
                   oGlass.MenuItem3.PerformClick()
                   Assert.Equal("Magnification 2.5x", oGlass.Owner.Text)
                   ' CInt rounds halves to even: a 101-pixel width gives 252.5, expected as 252.
                   Assert.Equal(New Size(CInt(oGlass.ClientSize.Width * 2.5), CInt(oGlass.ClientSize.Height * 2.5)), oGlass.Owner.ClientSize)
                   Assert.Equal({False, False, True, False},
                                {oGlass.MenuItem1.Checked, oGlass.MenuItem2.Checked, oGlass.MenuItem3.Checked, oGlass.MenuItem7.Checked})
               End Sub)
    End Sub

    <Fact>
    Public Sub DoubleClickOnGlassIconShowsGlassAndView()
        Ui.Run(Sub()
                   Dim oGlass As New frmMag()
                   oGlass.Show()
                   oGlass.Hide()
                   oGlass.Owner.Hide()
                   ' Both forms are hidden first, so only the icon's double-click can bring them
                   ' back.
                   Ui.Raise(oGlass.ntfMain, "OnDoubleClick")
                   Assert.True(oGlass.Visible AndAlso oGlass.Owner.Visible)
               End Sub)
    End Sub

    ''' <summary>
    ''' The halves of the primary working area split the quadrants; a point on a centre line counts
    ''' as right or lower.
    ''' </summary>
    <Fact>
    Public Sub AutoParkTracesCursorQuadrant()
        Ui.Run(Sub()
                   Dim oGlass As New frmMag()
                   Dim oView As frmMagnifed = oGlass.Owner
                   Dim rcWork As Rectangle = Screen.PrimaryScreen.WorkingArea
                   ' For a 1920x1040 working area, iMidX is 960 and iMidY is 520, which puts
                   ' (959,519), (960,519), (959,520) and (960,520) one on each side of both centre
                   ' lines.
                   Dim iMidX As Integer = rcWork.Width \ 2
                   Dim iMidY As Integer = rcWork.Height \ 2
                   Dim oLog As New StringWriter()
                   Dim oListener As New TextWriterTraceListener(oLog)
                   ' AutoPark's quadrant is read from Trace lines "Cursor Quadrant : name", which
                   ' this listener collects into oLog.
                   Trace.Listeners.Add(oListener)
                   Try
                       For Each ptCursor As Point In {New Point(iMidX - 1, iMidY - 1), New Point(iMidX, iMidY - 1),
                                                      New Point(iMidX - 1, iMidY), New Point(iMidX, iMidY)}
                           Cursor.Position = ptCursor
                           oView.AutoPark()
                       Next
                   Finally
                       ' Removed in Finally so later tests are not traced into oLog, even when
                       ' AutoPark throws.
                       Trace.Listeners.Remove(oListener)
                   End Try
                   ' There is one line per call: with empty entries dropped and the prefix cut,
                   ' the names must come in the order the points were visited.
                   Assert.Equal({"TopLeft", "TopRight", "LowerLeft", "LowerRight"},
                                oLog.ToString().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) s.Replace("Cursor Quadrant : ", "")))
               End Sub)
    End Sub

End Class
