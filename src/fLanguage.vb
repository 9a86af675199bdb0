' Lets the user pick a UI language from a fixed list and saves the choice in application settings,
' then opens fMain and closes itself. The constructor applies the saved locale to the thread
' before the controls are built. Load fills the list and preselects the saved language name.
Imports System.Threading
Imports System.Globalization

Public Class fLanguage

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click

        Dim li As ListItem = CType(LstLanguages.SelectedItem, ListItem)
        ' The display name is what Load later matches against to preselect this entry, and the
        ' locale code is what the constructor applies.
        My.Settings.CurrentCulture = li.Text
        My.Settings.CurrentCultureLocale = CStr(li.Value)
        My.Settings.Save()

        Dim f As fMain = New fMain()
        f.Show()
        Me.Close()

    End Sub

    Private Sub fLanguage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LoadLanguages()
        LstLanguages.Text = My.Settings.CurrentCulture

    End Sub

    Public Sub New()
        Dim locale As String = My.Settings.CurrentCultureLocale
        ' An empty stored locale, as before any language has been saved, falls back to English.
        If locale = "" Then
            locale = "en"
        End If
        ' This runs before InitializeComponent so that the form's resources load in this culture.
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(locale)

        InitializeComponent()

    End Sub

    Private Sub LoadLanguages()

        Dim al As New ArrayList()
        Dim li As New ListItem("English", "en")

        al.Add(li)
        li = New ListItem("Nederlands", "nl")
        al.Add(li)

        li = New ListItem("Français", "fr")
        al.Add(li)

        ' The list shows each item's Text, while its Value holds the culture code.
        LstLanguages.DataSource = al
        LstLanguages.DisplayMember = "Text"
        LstLanguages.ValueMember = "Value"
    End Sub

End Class
