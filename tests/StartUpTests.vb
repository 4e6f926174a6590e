Imports System.Reflection

''' <summary>
''' The startup form's jobs: the start, the tray click that opens the glass and its view, and the
''' zoom, opacity, About and Exit items of its tray menu.
''' </summary>
Public Class StartUpTests

    ''' <summary>
    ''' Main is run as the program runs it. A timer made beforehand polls every 100 ms for the
    ''' startup form to be open and hidden, notes the tray icon's state and calls Application.Exit,
    ''' so Main returns and the assert can run.
    ''' </summary>
    <Fact>
    Public Sub StartShowsTrayIconAndHidesStartupForm()
        Ui.Run(Sub()
                   Dim bIconShown As Boolean = False
                   Dim oCheck As New Timer With {.Interval = 100}
                   AddHandler oCheck.Tick, Sub()
                                               Dim oForm As frmStartUp = Application.OpenForms.OfType(Of frmStartUp)().FirstOrDefault()
                                               ' Returns while the form is not yet open or is still
                                               ' showing; the check runs again on the next tick.
                                               If oForm Is Nothing OrElse oForm.Visible Then Return
                                               oCheck.Stop()
                                               bIconShown = oForm.ntfMain.Visible AndAlso oForm.ntfMain.Icon IsNot Nothing
                                               Application.Exit()
                                           End Sub
                   oCheck.Start()
                   frmStartUp.Main()
                   Assert.True(bIconShown)
               End Sub)
    End Sub

    <Fact>
    Public Sub TrayClickOpensGlassWithItsViewOnce()
        Ui.Run(Sub()
                   Dim oStart As New frmStartUp()
                   ' A left single click at (0,0) with no wheel delta.
                   Ui.Raise(oStart.ntfMain, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                   Dim oGlass As frmMag = Ui.OpenForm(Of frmMag)()
                   Dim oView As frmMagnifed = TryCast(oGlass.Owner, frmMagnifed)
                   Assert.NotNull(oView)
                   Assert.True(oGlass.Visible AndAlso oView.Visible)
                   ' The view starts at twice the glass's client size: 200x100 becomes 400x200.
                   Assert.Equal(New Size(oGlass.ClientSize.Width * 2, oGlass.ClientSize.Height * 2), oView.ClientSize)

                   ' A second ShowMag with a glass already open must reuse it, so one glass and
                   ' one view stay open.
                   oStart.ShowMag()
                   Assert.Single(Application.OpenForms.OfType(Of frmMag)())
                   Assert.Single(Application.OpenForms.OfType(Of frmMagnifed)())
               End Sub)
    End Sub

    ''' <summary>
    ''' A right click gives the menu alone. Mono raises the icon's click once the menu has closed,
    ''' after Exit too, where a glass opened then would outlive the program.
    ''' </summary>
    <Fact>
    Public Sub RightClickGivesTheMenuAndNoGlass()
        Ui.Run(Sub()
                   Dim oStart As New frmStartUp()
                   ' Closes the menu as a click beside it does.
                   Dim oClose As New Timer With {.Interval = 300}
                   AddHandler oClose.Tick, Sub()
                                               oClose.Stop()
                                               GetType(ContextMenu).GetMethod("Hide", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oStart.mnuTray, Nothing)
                                           End Sub
                   ' Starts at -1 so that if the action never ran, the assert fails rather than
                   ' passing on a 0 it never counted.
                   Dim iGlasses As Integer = -1
                   Ui.RunLoop(oStart, Sub()
                                          ' oClose is started before the right click, so its tick
                                          ' comes while the menu is up and closes it.
                                          oClose.Start()
                                          Ui.Raise(oStart.ntfMain, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
                                          ' Counted after the raise returns and the menu is
                                          ' closed, so a glass opened by a late click would be
                                          ' counted.
                                          iGlasses = Application.OpenForms.OfType(Of frmMag)().Count()
                                          ' Exit ends the loop RunLoop started on oStart, so the
                                          ' assert below is reached.
                                          Application.Exit()
                                      End Sub)
                   Assert.Equal(0, iGlasses)
               End Sub)
    End Sub

    <Fact>
    Public Sub ZoomItemsSizeTheViewAndCheckOnlyTheChosenOne()
        Ui.Run(Sub()
                   Dim oStart As New frmStartUp()
                   ' Chosen with no glass open, the zoom waits for the next one.
                   oStart.MenuItem1.PerformClick()
                   oStart.ShowMag()
                   Dim oGlass As frmMag = Ui.OpenForm(Of frmMag)()
                   ' MenuItem1 gives 1.5x: a 200x100 glass has a 300x150 view.
                   Assert.Equal(New Size(CInt(oGlass.ClientSize.Width * 1.5), CInt(oGlass.ClientSize.Height * 1.5)), oGlass.Owner.ClientSize)

                   ' Chosen from the startup menu, a zoom resizes the open view at once; MenuItem7
                   ' gives 3x, so 200x100 becomes 600x300.
                   oStart.MenuItem7.PerformClick()
                   Assert.Equal(New Size(oGlass.ClientSize.Width * 3, oGlass.ClientSize.Height * 3), oGlass.Owner.ClientSize)
                   ' The earlier choice, MenuItem1, is unchecked, leaving only MenuItem7 checked.
                   Assert.Equal({False, False, False, True},
                                {oStart.MenuItem1.Checked, oStart.MenuItem2.Checked, oStart.MenuItem3.Checked, oStart.MenuItem7.Checked})
               End Sub)
    End Sub

    <Fact>
    Public Sub OpacityItemAppliesWhileMouseIsOverTheView()
        Ui.Run(Sub()
                   Dim oStart As New frmStartUp()
                   oStart.ShowMag()
                   Dim oView As frmMagnifed = Ui.OpenForm(Of frmMagnifed)()
                   ' Picking 25% leaves that item alone checked among the four opacity items.
                   oStart.mnuOpaque25.PerformClick()
                   Assert.Equal({False, False, False, True},
                                {oStart.mnuOpaque100.Checked, oStart.mnuOpaque75.Checked, oStart.mnuOpaque50.Checked, oStart.mnuOpaque25.Checked})

                   Ui.Raise(oView, "OnMouseEnter")
                   ' Compared to two decimal places, so a read-back value such as 0.251 still
                   ' passes.
                   Assert.Equal(0.25, oView.Opacity, 2)
                   Ui.Raise(oView, "OnMouseLeave")
                   ' Leaving the view puts it back to fully opaque, whichever item is checked.
                   Assert.Equal(1.0, oView.Opacity, 2)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClosingGlassClosesViewAndNextClickReopensWhereLeft()
        Ui.Run(Sub()
                   Dim oStart As New frmStartUp()
                   oStart.ShowMag()
                   Dim oGlass As frmMag = Ui.OpenForm(Of frmMag)()
                   Dim oView As Form = oGlass.Owner
                   oGlass.Location = New Point(40, 50)
                   oView.Location = New Point(300, 400)
                   ' Pumps for 300 ms so both moves take effect. The places are then read back, so
                   ' the check uses where the forms really ended up.
                   Ui.WaitFor(Function() False, 300)
                   Dim ptGlass As Point = oGlass.Location
                   Dim ptView As Point = oView.Location

                   oGlass.Close()
                   ' Closing the glass alone must dispose both it and its view within WaitFor's
                   ' default 3 seconds.
                   Assert.True(Ui.WaitFor(Function() oView.IsDisposed AndAlso oGlass.IsDisposed))
                   ' The closed glass's tray icon no longer holds an icon.
                   Assert.Null(oGlass.ntfMain.Icon)

                   oStart.ShowMag()
                   Dim oNewGlass As frmMag = Ui.OpenForm(Of frmMag)()
                   Assert.NotSame(oGlass, oNewGlass)
                   Assert.True(oNewGlass.Visible AndAlso oNewGlass.Owner.Visible)
                   ' The reopened glass is a new form, yet it and its view come back where the old
                   ' ones were left.
                   Assert.Equal(ptGlass, oNewGlass.Location)
                   Assert.Equal(ptView, oNewGlass.Owner.Location)
               End Sub)
    End Sub

    ''' <summary>
    ''' MenuItem5 opens About, so a timer polls for the visible dialog, notes its title and presses
    ''' Button1 to close it.
    ''' </summary>
    <Fact>
    Public Sub AboutItemOpensAboutDialogAndOkClosesIt()
        Ui.Run(Sub()
                   Dim oStart As New frmStartUp()
                   Dim sTitle As String = Nothing
                   Dim oAbout As frmAbout = Nothing
                   Dim oCheck As New Timer With {.Interval = 100}
                   AddHandler oCheck.Tick, Sub()
                                               oAbout = Application.OpenForms.OfType(Of frmAbout)().FirstOrDefault()
                                               If oAbout Is Nothing OrElse Not oAbout.Visible Then Return
                                               oCheck.Stop()
                                               sTitle = oAbout.Text
                                               oAbout.Button1.PerformClick()
                                           End Sub
                   oCheck.Start()
                   ' The asserts below need this click to return only after the timer has handled
                   ' the dialog.
                   oStart.MenuItem5.PerformClick()
                   ' Stopped here too, in case no dialog appeared and the timer is still running.
                   oCheck.Stop()
                   Assert.Equal("About M2ScreenMag", sTitle)
                   Assert.False(oAbout.Visible)
               End Sub)
    End Sub

    ''' <summary>
    ''' Runs twice: Exit from the startup form's tray menu, then Exit from the glass's.
    ''' </summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub ExitFromEitherTrayMenuEndsProgram(ByVal bFromGlass As Boolean)
        Ui.Run(Sub()
                   Dim oStart As New frmStartUp()
                   Dim oGlass As frmMag = Nothing
                   ' The test ends only if Exit ends the loop RunLoop runs on oStart; otherwise
                   ' Ui.Run's 20 second join fails it.
                   Ui.RunLoop(oStart, Sub()
                                          oStart.ShowMag()
                                          oGlass = Ui.OpenForm(Of frmMag)()
                                          If bFromGlass Then oGlass.MenuItem6.PerformClick() Else oStart.MenuItem6.PerformClick()
                                      End Sub)
                   ' The chosen menu's icon is hidden; the other goes with its disposed form.
                   Assert.False(If(bFromGlass, oGlass.ntfMain, oStart.ntfMain).Visible)
                   Assert.Null(If(bFromGlass, oStart.ntfMain, oGlass.ntfMain).Icon)
               End Sub)
    End Sub

End Class
