Imports SQLDigger
Imports VersionService

''' <summary>
''' The version check against the version service stand-in.
''' </summary>
Public Class VersionTests

    ''' <summary>
    ''' Addresses the service hands out. The assertions only compare against them, so they just need
    ''' to differ from each other.
    ''' </summary>
    Private Const Download As String = "http://downloads.example/sqldigger"
    Private Const Shop As String = "http://shop.example/sqldigger"

    ''' <summary>
    ''' Runs the body while the stand-in, on the port that the program's endpoint names, tells of
    ''' the newest version given.
    ''' </summary>
    Private Shared Sub WithService(ByVal newest As String, ByVal body As Action)
        ' The port is read from the program's generated SOAP client endpoint, so the server
        ' listens exactly where the program will call.
        Dim server As New VersionServer(New Uri(New DiggerAppInfo.ServiceSoapClient().Endpoint.Address.ToString()).Port, newest, Download, Shop)
        server.Start()
        ' Finally stops the server even when an assertion in the body fails, so the next
        ' WithService starts from a stopped server.
        Try
            body()
        Finally
            server.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' Runs without UI.Run, because clAppInfo is used here without any window.
    ''' </summary>
    <Fact>
    Public Sub AppInfoTellsNewerCurrentOrNoConnection()
        Dim info As New clAppInfo
        WithService("2.0.1", Sub()
                                 ' The service reports 2.0.1 against the program's 2.0.0, giving
                                 ' -1; with an equal version, below, the result is 0.
                                 Assert.Equal(-1, info.IsOldVersion(True))
                                 Assert.Equal(Download, info.GetDownloadURL())
                                 Assert.Equal(Shop, info.GetBuyLicenseURL())
                             End Sub)
        WithService("2.0.0", Sub() Assert.Equal(0, info.IsOldVersion(False)))
        ' With no server listening, the call returns the error enumeration value instead of
        ' throwing.
        Assert.Equal(GenProcs.enumAppInfoVersion.ERROR_WHILE_REQUESTING, CType(info.IsOldVersion(True), GenProcs.enumAppInfoVersion))
        ' The shop address is empty after the failed request, not kept from the earlier successful
        ' call on the same instance.
        Assert.Equal("", info.GetBuyLicenseURL())
    End Sub

    ''' <summary>
    ''' Opens the check dialog from the menu and returns its title and text once the check is done.
    ''' </summary>
    Private Shared Function CheckFromMenu(ByVal main As fMain) As String()
        Dim shown As String() = Nothing
        ' The answer casts every modal window to fCheckVersion, so it expects the check dialog to
        ' be the only one that opens.
        Using New Dialogs(Function(f)
                              Dim check = CType(f, fCheckVersion)
                              ' While the title still shows the waiting text, returning Nothing
                              ' leaves the dialog open so later ticks look again once the check
                              ' has finished.
                              If check.lblCheckVersionTtl.Text = "Asking the version service..." Then Return Nothing
                              ' Captures the title, the message and every link target joined by
                              ' spaces; a message without links gives "".
                              shown = {check.lblCheckVersionTtl.Text, check.lblCheckVersion.Text, String.Join(" ", check.lblCheckVersion.Links.Cast(Of LinkLabel.Link).Select(Function(l) l.LinkData))}
                              Return DialogResult.Cancel
                          End Function)
            ' Blocks until the dialog is cancelled, so shown is set by the time it is returned.
            main.MitmCheckVersion.PerformClick()
        End Using
        Return shown
    End Function

    <Fact>
    Public Sub CheckDialogShowsCurrentNewerOrFailure()
        UI.Run(Sub()
                   ' Allows internet access beforehand, so the menu check contacts the service
                   ' without asking first.
                   Settings.wwwConnectAllow = True
                   Dim main As fMain = OpenMain()
                   WithService("2.0.0", Sub() Assert.Equal({"The version check is done", "You have the newest version (2.0.0)", ""}, CheckFromMenu(main)))
                   ' A newer version gives a link to the download address; with no server
                   ' listening, the next call reports the failure without links.
                   WithService("3.1", Sub() Assert.Equal({"The version check is done", "A new version can be downloaded: " & Download, Download}, CheckFromMenu(main)))
                   Assert.Equal({"The version check failed", "No connection to the version service.", ""}, CheckFromMenu(main))
               End Sub)
    End Sub

    <Fact>
    Public Sub FirstStartAsksThenChecksInTheBackgroundAndFetchesTheShopAddress()
        UI.Run(Sub()
                   ' Reset so that this start asks before connecting, as on a first start.
                   Settings.wwwConnectWarningDontShow = False
                   WithService("2.1", Sub()
                                          Dim main As New fMain
                                          Using dialogs As New Dialogs(Function(f)
                                                                           Dim warning = TryCast(f, fInternetConnectWarning)
                                                                           If warning Is Nothing Then Return DialogResult.Cancel
                                                                           ' Ticks the box and allows, then returns Nothing
                                                                           ' because the button closes the warning itself.
                                                                           warning.chkDontShow.Checked = True
                                                                           warning.BtnAllow.PerformClick()
                                                                           Return Nothing
                                                                       End Function)
                                              main.Show()
                                              ' Waits until the status link has text and the
                                              ' worker fetching addresses has finished.
                                              PumpUntil(Function() main.StatusMain.LinkLabel.Text <> "" AndAlso Not main.BGrndWCheckURL.IsBusy)
                                              ' The licence dialog opens first, then the internet
                                              ' warning.
                                              Assert.Equal({"fLicense: Licence", "fInternetConnectWarning: Internet connection warning"}, dialogs.Seen)
                                          End Using
                                          ' The result stays after the status bar is drawn again.
                                          main.StatusMain.Refresh()
                                          ' Lets the repaint requested by Refresh be handled
                                          ' before the text is read.
                                          Application.DoEvents()
                                          Assert.Equal("A new version can be downloaded: " & Download, main.StatusMain.LinkLabel.Text)
                                          Assert.Equal(Download, main.StatusMain.LinkLabel.Links.Cast(Of LinkLabel.Link).Last().LinkData)
                                          Dim buyLink As String = Nothing
                                          Using New Dialogs(Function(f)
                                                                ' The buy link in the licence dialog now carries the
                                                                ' shop address fetched from the service.
                                                                buyLink = CStr(CType(f, fLicense).lblbuyLicense.Links(0).LinkData)
                                                                Return DialogResult.Cancel
                                                            End Function)
                                              main.MitmLicense.PerformClick()
                                          End Using
                                          Assert.Equal(Shop, buyLink)
                                          ' A main window opened again, as after a language change: the answer comes
                                          ' before the status bar is first drawn, and stays.
                                          Dim again As New fMain
                                          Using New Dialogs(Function(f) DialogResult.Cancel)
                                              again.Show()
                                              ' Sleeping without pumping lets the background
                                              ' answer arrive before the new window's messages,
                                              ' its first paint included, are handled.
                                              Threading.Thread.Sleep(1000)
                                              PumpUntil(Function() again.StatusMain.LinkLabel.Visible AndAlso Not again.BGrndWCheckVersion.IsBusy)
                                          End Using
                                          Assert.Equal("A new version can be downloaded: " & Download, again.StatusMain.LinkLabel.Text)
                                      End Sub)
                   ' Reload discards in-memory values, so both flags being True proves the choices
                   ' made in the warning were saved.
                   Settings.Reload()
                   Assert.True(Settings.wwwConnectAllow AndAlso Settings.wwwConnectWarningDontShow)

                   ' "Do not check now" is kept too, and nothing is asked of the service.
                   Settings.wwwConnectWarningDontShow = False
                   Dim declined As New fMain
                   Using New Dialogs(Function(f)
                                         ' The decline button closes the warning itself; every
                                         ' other modal window is cancelled.
                                         If TypeOf f Is fInternetConnectWarning Then CType(f, fInternetConnectWarning).BtnAllowNot.PerformClick() : Return Nothing
                                         Return DialogResult.Cancel
                                     End Function)
                       declined.Show()
                   End Using
                   PumpUntil(Function() declined.StatusMain.LinkLabel.Visible)
                   Settings.Reload()
                   ' Declining was saved as not allowed, no check was started, and the status link
                   ' stays empty.
                   Assert.False(Settings.wwwConnectAllow)
                   Assert.False(declined.BGrndWCheckVersion.IsBusy)
                   Assert.Equal("", declined.StatusMain.LinkLabel.Text)
               End Sub)
    End Sub

End Class
