Imports SQLDigger

''' <summary>
''' Start, the licence dialog with lite mode, and close.
''' </summary>
Public Class StartTests

    ''' <summary>
    ''' Runs the program's own start path instead of OpenMain, so the splash and the licence dialog
    ''' appear as they do for a user. Every modal window is cancelled, and the answer records
    ''' whether a visible splash exists while that modal window is open.
    ''' </summary>
    <Fact>
    Public Sub StartShowsSplashAndLicenceDialogThenTheLabelledMainWindow()
        UI.Run(Sub()
                   ' Both flags are written from callbacks on this same UI thread and read only
                   ' after Application.Run has returned, so they need no locking.
                   Dim splashDuringLoad, splashAfterLoad As Boolean
                   Dim main As fMain = Nothing
                   Dim hidden As New List(Of String)
                   Dim unlabelled As New List(Of String)
                   Dim statusTexts As String() = Nothing
                   Dim menuTexts As String() = Nothing
                   ' The default instance that the program's start shows as its main window.
                   Dim shown As Boolean
                   ' Shown is hooked on the default instance before the run starts, so the timer
                   ' can tell a window that has been displayed from one that is only created or
                   ' still loading.
                   AddHandler SQLDigger.My.MyProject.Forms.fMain.Shown, Sub() shown = True
                   Using dialogs As New Dialogs(Function(f)
                                                    splashDuringLoad = Application.OpenForms.OfType(Of fSplash).Any(Function(s) s.Visible)
                                                    Return DialogResult.Cancel
                                                End Function)
                       ' Polls every 100 ms. Ticks before Shown only pick up the form reference
                       ' and return, so the inspection below happens once, after the window is on
                       ' screen.
                       Dim closer As New Timer With {.Interval = 100}
                       AddHandler closer.Tick, Sub()
                                                   main = Application.OpenForms.OfType(Of fMain).FirstOrDefault()
                                                   If Not shown Then Return
                                                   ' Stopping before inspecting keeps a later tick from
                                                   ' running against a window that is already closing.
                                                   closer.Stop()
                                                   ' A named control counts as hidden when it is
                                                   ' invisible or has no width or height. Unnamed
                                                   ' controls are skipped, and sorting by name makes
                                                   ' the comparison independent of the order in the
                                                   ' Controls collections.
                                                   hidden.AddRange(From c In AllControls(main) Where c.Name <> "" AndAlso Not (c.Visible AndAlso c.Width > 0 AndAlso c.Height > 0) Order By c.Name Select c.Name)
                                                   ' Only controls that show a caption are checked:
                                                   ' ButtonBase also covers check boxes and radio
                                                   ' buttons. A named one with empty Text is listed.
                                                   unlabelled.AddRange(From c In AllControls(main) Where (TypeOf c Is ButtonBase OrElse TypeOf c Is Label OrElse TypeOf c Is GroupBox) AndAlso c.Name <> "" AndAlso c.Text = "" Select c.Name)
                                                   ' Status panels and menu texts are read before
                                                   ' Close, because the form is not inspected again
                                                   ' afterwards.
                                                   statusTexts = main.StatusMain.Panels.Cast(Of StatusBarPanel).Select(Function(p) p.Text).ToArray()
                                                   menuTexts = main.MenuItem1.MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text).ToArray()
                                                   ' Any, without Visible, means the splash must be
                                                   ' gone from OpenForms entirely, not merely hidden.
                                                   splashAfterLoad = Application.OpenForms.OfType(Of fSplash).Any()
                                                   ' Closing the startup window ends the
                                                   ' Application.Run call below and hands control back
                                                   ' to the test.
                                                   main.Close()
                                               End Sub
                       closer.Start()
                       ' Runs the program's application framework on this thread with no
                       ' command-line arguments. It blocks until the main window closes.
                       SQLDigger.My.MyProject.Application.Run(New String() {})
                       ' The licence dialog must be the only modal window during start; any other
                       ' prompt would appear in Seen and fail this.
                       Assert.Equal({"fLicense: Licence"}, dialogs.Seen)
                   End Using
                   Assert.True(splashDuringLoad)
                   Assert.False(splashAfterLoad)
                   ' Every control is shown but those that show only while searching.
                   Assert.Equal({"BtnStopDigging", "Prog_V", "TabMain"}, hidden)
                   Assert.Empty(unlabelled)
                   ' Panel 0 carries the version and panel 2 the edition. The lite text follows
                   ' from UI.Run resetting _IsProVersion to False before the body runs.
                   Assert.Equal("Version: 2.0.0", statusTexts(0))
                   Assert.Equal("Lite version", statusTexts(2))
                   ' Counts the first menu's items with a non-empty caption; items whose Text is
                   ' empty are left out of the count.
                   Assert.Equal(8, menuTexts.Count(Function(t) t <> ""))
               End Sub)
    End Sub

    ''' <summary>
    ''' The program must end after print preview and close even though a form may remain open
    ''' without being visible.
    ''' </summary>
    <Fact>
    Public Sub ProgramEndsWhenOnlyHiddenFormsAreLeft()
        UI.Run(Sub()
                   ' Starts True and is set False only by the watchdog, so it stays True only when
                   ' Application.Run returned on its own.
                   Dim ended As Boolean = True
                   Dim shown, hiddenLeft As Boolean
                   AddHandler SQLDigger.My.MyProject.Forms.fMain.Shown, Sub() shown = True
                   Using New Dialogs(Function(f)
                                         ' Every other modal window is cancelled. Nothing leaves
                                         ' the preview unanswered, so later ticks look at it
                                         ' again.
                                         If Not TypeOf f Is PrintPreviewDialog Then Return DialogResult.Cancel
                                         ' Its Close button, once it has drawn the pages.
                                         If TypeOf CType(f, PrintPreviewDialog).Document.PrintController Is PrintControllerWithStatusDialog Then f.Close()
                                         ' After Close the preview is no longer visible, so OnTick
                                         ' skips it from then on.
                                         Return Nothing
                                     End Function)
                       ' Under Mono the print preview leaves a hidden form open.
                       Dim closer As New Timer With {.Interval = 100}
                       AddHandler closer.Tick, Sub()
                                                   If Not shown Then Return
                                                   closer.Stop()
                                                   ' The preview is modal, so this click returns only
                                                   ' after the Dialogs timer has closed the preview.
                                                   ' The close click below therefore runs with the
                                                   ' preview already gone.
                                                   SQLDigger.My.MyProject.Forms.fMain.MitmPreview.PerformClick()
                                                   SQLDigger.My.MyProject.Forms.fMain.MitmClose.PerformClick()
                                                   ' True only when some form is still open but none of
                                                   ' them is visible, which is the case this test needs
                                                   ' the program to end in.
                                                   hiddenLeft = Application.OpenForms.Count > 0 AndAlso Not Application.OpenForms.Cast(Of Form).Any(Function(f) f.Visible)
                                               End Sub
                       ' Ends a program that goes on running, so that the test fails instead of hanging.
                       Dim watchdog As New Timer With {.Interval = 20000}
                       ' Fires after 20 s only if the program is still running, so a hang ends the
                       ' run instead of blocking the test.
                       AddHandler watchdog.Tick, Sub()
                                                     watchdog.Stop()
                                                     ended = False
                                                     ' ExitThread ends the message loop of
                                                     ' Application.Run on this thread. The assertion on
                                                     ' ended then reports the hang.
                                                     Application.ExitThread()
                                                 End Sub
                       closer.Start()
                       watchdog.Start()
                       SQLDigger.My.MyProject.Application.Run(New String() {})
                       ' Stopped at once so the timer cannot fire in a later message loop of this
                       ' thread and mark a run that ended in time as hung.
                       watchdog.Stop()
                   End Using
                   Assert.True(hiddenLeft)
                   Assert.True(ended)
               End Sub)
    End Sub

    ''' <summary>
    ''' Walks the tree depth-first, yielding each child before its descendants. Evaluation is lazy,
    ''' so each enumeration walks the tree again.
    ''' </summary>
    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    <Fact>
    Public Sub LicenceDialogRefusesAKeyKeepsLiteAndClearsLicenceData()
        UI.Run(Sub()
                   ' A stored key is set before the window opens, yet the check below shows the
                   ' program still in lite mode.
                   Settings.DigLicense = "STORED-KEY"
                   Dim main As fMain = OpenMain()
                   Assert.False(GenProcs._IsProVersion)
                   Dim buyLink As String = Nothing
                   Dim licensedBoxAfterClear As Boolean = True
                   ' Any window other than the licence dialog, such as the refusal message box, is
                   ' answered with Yes.
                   Using dialogs As New Dialogs(Function(f)
                                                    Dim lic = TryCast(f, fLicense)
                                                    If lic Is Nothing Then Return DialogResult.Yes
                                                    ' buyLink doubles as a flag: the first tick sets it
                                                    ' to "" and queues the work, and later ticks return
                                                    ' Nothing and leave the licence dialog alone.
                                                    If buyLink IsNot Nothing Then Return Nothing
                                                    buyLink = ""
                                                    ' BeginInvoke runs the clicks from the dialog's
                                                    ' message loop after this tick has returned. The
                                                    ' message box that validation opens is then met by a
                                                    ' later tick.
                                                    lic.BeginInvoke(New MethodInvoker(Sub()
                                                                                          buyLink = CStr(lic.lblbuyLicense.Links(0).LinkData)
                                                                                          ' Clear licence data, as the licensed box offers it.
                                                                                          lic.BoxLicensed.Show()
                                                                                          ' Reading Visible afterwards shows whether clearing
                                                                                          ' hid the licensed box.
                                                                                          lic.BtnClearLicenseData.PerformClick()
                                                                                          licensedBoxAfterClear = lic.BoxLicensed.Visible
                                                                                          lic.TxtNewLicKey.Text = "ABCD-EFGH-IJKL"
                                                                                          lic.TxtNewName.Text = "Tester"
                                                                                          lic.BtnValidate.PerformClick()
                                                                                      End Sub))
                                                    Return Nothing
                                                End Function)
                       ' Blocks while the licence dialog is modal and returns once it has closed.
                       main.MitmLicense.PerformClick()
                       Assert.Equal(2, dialogs.Seen.Count)
                       ' Seen(0) is the licence dialog itself; index 1 is the message shown when
                       ' the new key is refused.
                       Assert.StartsWith("MessageBoxForm: The licence key was refused", dialogs.Seen(1))
                       Assert.Contains("The licence could not be registered", dialogs.Seen(1))
                   End Using
                   Assert.Equal("http://www.productsite.example", buyLink)
                   Assert.False(licensedBoxAfterClear)
                   ' Both values are empty: clearing wiped the stored key and name, and the
                   ' refused key was not stored.
                   Assert.Equal("", Settings.DigLicense)
                   Assert.Equal("", Settings.DigLicensedTo)
                   Assert.False(GenProcs._IsProVersion)
                   Assert.Equal("Lite version", main.StatusMain.Panels(2).Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub LiteModeDisablesProObjectsAndKeepsOneOfViewsFunctionsColumns()
        UI.Run(Sub()
                   Dim main As fMain = OpenMain()
                   ' In lite mode the three pro object kinds are disabled and their free-version
                   ' labels shown.
                   Assert.False(main.ChkSP.Enabled OrElse main.CHKTrig.Enabled OrElse main.ChkJobs.Enabled)
                   Assert.True(main.lblFreeSPs.Visible AndAlso main.lblFreeTriggers.Visible AndAlso main.lblFreeJobs.Visible)
                   ' Views, functions and columns act as a one-of group. Checking functions
                   ' unchecks views, checking columns unchecks functions, and checking views
                   ' unchecks columns, so each transition in the cycle is covered once.
                   main.ChkUDF.Checked = True
                   Assert.False(main.ChkViews.Checked)
                   main.ChkCol.Checked = True
                   Assert.False(main.ChkUDF.Checked)
                   main.ChkViews.Checked = True
                   Assert.False(main.ChkCol.Checked)
               End Sub)
    End Sub

    <Fact>
    Public Sub CloseByButtonAndByMenuSavesTheSettings()
        UI.Run(Sub()
                   Dim main As fMain = OpenMain()
                   ' The value is changed only in the control, so only the close path can copy it
                   ' into the settings.
                   main.SQL_SVR.Text = "closed-by-button"
                   main.BtnClose.PerformClick()
                   ' An unsaved value is set and then discarded by Reload, which reads what was
                   ' saved. The assertion therefore proves that closing saved the settings.
                   Settings.SVR = "unsaved"
                   Settings.Reload()
                   Assert.Equal("closed-by-button", Settings.SVR)
                   ' The button closes the window, so it is no longer visible.
                   Assert.False(main.Visible)

                   ' A fresh window repeats the same save check for the Close menu item.
                   main = OpenMain()
                   main.ChkHideEmptyLists.Checked = True
                   main.MitmClose.PerformClick()
                   Settings.HideEmpty = False
                   Settings.Reload()
                   Assert.True(Settings.HideEmpty)
               End Sub)
    End Sub

End Class
