Imports SQLDigger

''' <summary>
''' The language of the program.
''' </summary>
Public Class LanguageTests

    <Fact>
    Public Sub ChoosingNederlandsReopensTheMainWindowInDutch()
        UI.Run(Sub()
                   Dim main As fMain = OpenMain()
                   main.MitmLanguage.PerformClick()
                   ' The language menu hides the main window while fLanguage is open; the program
                   ' keeps running because MyApplication's idle check still finds the visible
                   ' fLanguage.
                   Assert.False(main.Visible)
                   Dim language As fLanguage = Application.OpenForms.OfType(Of fLanguage).Single()
                   ' Index 1 is expected to be Nederlands, as the check of the stored culture
                   ' below confirms.
                   language.LstLanguages.SelectedIndex = 1
                   ' Any dialog raised while the language form closes is answered with Cancel.
                   Using New Dialogs(Function(f) DialogResult.Cancel)
                       language.BtnClose.PerformClick()
                   End Using
                   ' Reload reads the stored settings again, so the assertion checks what was
                   ' saved rather than values still held in memory.
                   Settings.Reload()
                   Assert.Equal({"Nederlands", "nl"}, {Settings.CurrentCulture, Settings.CurrentCultureLocale})
                   ' Single proves the hidden window was replaced by exactly one new fMain.
                   Dim reopened As fMain = Application.OpenForms.OfType(Of fMain).Single()
                   Assert.Equal({"&Bestand", "Aanmelden", "Zoeken", "Lite-versie"}, {reopened.MenuItem1.Text, reopened.BtnLogon.Text, reopened.BtnSearch.Text, reopened.StatusMain.Panels(2).Text})
                   Using dialogs As New Dialogs(Function(f) DialogResult.OK)
                       reopened.ChkViews.Checked = False
                       reopened.SearchTxt.Text = "orders"
                       reopened.BtnSearch.PerformClick()
                       ' The message box text shows that messages, not only menus and buttons,
                       ' follow the chosen language.
                       Assert.Equal({"MessageBoxForm: Er is geen objectsoort aangevinkt. Vink minstens één soort object aan om te zoeken."}, dialogs.Seen)
                   End Using
               End Sub)
    End Sub

End Class
