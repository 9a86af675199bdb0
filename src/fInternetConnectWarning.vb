''' <summary>
''' Stores the user's yes-or-no choice on internet access in the settings and saves it, then raises
''' SettingsSaved so the listener can act on that choice before this form closes.
''' </summary>
Public Class fInternetConnectWarning
    Public Event SettingsSaved()
    Private Sub BtnAllow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAllow.Click
        My.Settings.wwwConnectAllow = True
        My.Settings.Save()
        RaiseEvent SettingsSaved()
        Me.Close()
    End Sub

    Private Sub BtnAllowNot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAllowNot.Click
        My.Settings.wwwConnectAllow = False
        My.Settings.Save()
        ' Raised on refusal too, since the listener itself checks wwwConnectAllow before starting
        ' any check.
        RaiseEvent SettingsSaved()
        Me.Close()
    End Sub
End Class
