Imports System.Reflection
Imports SQLDigger

''' <summary>
''' Logon, database selection, search, stop, showing and dragging a hit, list views, font and the
''' settings kept across runs, on the fixture's MariaDB databases.
''' </summary>
Public Class SearchTests

    ''' <summary>
    ''' Only top-level nodes are touched; each is checked exactly when its text is among the names,
    ''' so calling it with no names unchecks every database.
    ''' </summary>
    Private Shared Sub Check(ByVal main As fMain, ByVal ParamArray databases() As String)
        For Each node As TreeNode In main.TreeDBNames.Nodes
            node.Checked = databases.Contains(node.Text)
        Next
    End Sub

    Private Shared Function DatabaseNames(ByVal main As fMain) As String()
        Return main.TreeDBNames.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()
    End Function

    ''' <summary>
    ''' Searches as the Search button does and returns the titles of the result tabs.
    ''' </summary>
    Private Shared Function Search(ByVal main As fMain, ByVal text As String) As String()
        ' The tab titles are read as soon as PerformClick returns, so these tests expect the
        ' search to have finished by then.
        main.SearchTxt.Text = text
        main.BtnSearch.PerformClick()
        Return Tabs(main)
    End Function

    Private Shared Function Tabs(ByVal main As fMain) As String()
        Return main.TabMain.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray()
    End Function

    Private Shared Function List(ByVal main As fMain, ByVal tab As Integer) As ListView
        ' The ListView is taken to be the first control on its tab page.
        Return CType(main.TabMain.TabPages(tab).Controls(0), ListView)
    End Function

    Private Shared Function Hits(ByVal main As fMain, ByVal tab As Integer) As String()
        Return List(main, tab).Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>
    ''' Calls a control's protected event method, as a click or a key does.
    ''' </summary>
    Private Shared Sub Raise(ByVal target As Control, ByVal method As String, ByVal args As EventArgs)
        ' The non-public On... methods of Control are found by reflection and invoked, so the
        ' control's handlers run as they would for real input.
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {args})
    End Sub

    ''' <summary>
    ''' Whether the text box shows the characters at start..start+length in bold blue.
    ''' </summary>
    Private Shared Function Highlighted(ByVal box As RichTextBox, ByVal start As Integer, ByVal length As Integer) As Boolean
        ' Select moves the box's selection, so callers that read the selection afterwards see this
        ' range.
        box.Select(start, length)
        ' Colours are compared by ARGB because Color equality also compares whether a colour is
        ' named, so a blue read back from the box would not equal Color.Blue.
        Return box.SelectionFont.Bold AndAlso box.SelectionColor.ToArgb() = Color.Blue.ToArgb()
    End Function

    <Fact>
    Public Sub LogonWithSqlLoginOrWindowsAuthenticationFillsTheDatabaseTree()
        UI.Run(Sub()
                   ' The digger login sees only its two schemas plus information_schema, which
                   ' MariaDB lists for every user.
                   Dim main As fMain = OpenMain("localhost")
                   Assert.Equal({"digger_empty", "digger_shop", "information_schema"}, DatabaseNames(main))
                   ' The stub connection turns "(local)" into localhost.
                   main.SQL_SVR.Text = "(local)"
                   ' Clearing the tree first lets the next assertion prove that this logon filled
                   ' it again.
                   main.TreeDBNames.Nodes.Clear()
                   main.BtnLogon.PerformClick()
                   Assert.Contains("digger_shop", DatabaseNames(main))
                   main.ChkWinAuthen.Checked = True
                   ' Windows authentication disables the user, password and save-password fields,
                   ' as no SQL login is used.
                   Assert.False(main.SQL_USR.Enabled OrElse main.SQL_PW.Enabled OrElse main.ChkSavePW.Enabled)
                   main.BtnLogon.PerformClick()
                   ' Through the stub this is a unix_socket login as the system user, whose list
                   ' includes the mysql schema that the digger login's list lacked.
                   Assert.Contains("mysql", DatabaseNames(main))
               End Sub)
    End Sub

    <Fact>
    Public Sub RefusedLogonShowsTheServersMessageAndLeavesTheTreeEmpty()
        UI.Run(Sub()
                   Dim main As fMain = OpenMain()
                   main.SQL_SVR.Text = "localhost"
                   main.SQL_USR.Text = "digger"
                   main.SQL_PW.Text = "wrong"
                   Using dialogs As New Dialogs(Function(f) DialogResult.OK)
                       main.BtnLogon.PerformClick()
                       ' The text is MariaDB's own refusal, passed on unchanged as the message of
                       ' the stub's ConnectionException.
                       Assert.Equal({"MessageBoxForm: Access denied for user 'digger'@'localhost' (using password: YES)"}, dialogs.Seen)
                   End Using
                   Assert.Empty(DatabaseNames(main))
               End Sub)
    End Sub

    <Fact>
    Public Sub SelectAllFollowsTheFirstDatabase()
        UI.Run(Sub()
                   Dim main As fMain = OpenMain("localhost")
                   Check(main, "digger_shop")
                   ' The button sets every node to the opposite of the first node: digger_empty is
                   ' unchecked, so all become checked; then it is checked, so the next click
                   ' unchecks all.
                   main.BtnSelectAll.PerformClick()
                   Assert.All(main.TreeDBNames.Nodes.Cast(Of TreeNode), Sub(n) Assert.True(n.Checked))
                   main.BtnSelectAll.PerformClick()
                   Assert.All(main.TreeDBNames.Nodes.Cast(Of TreeNode), Sub(n) Assert.False(n.Checked))
               End Sub)
    End Sub

    <Fact>
    Public Sub LiteSearchFindsViewsFunctionsAndColumnsWithATabPerDatabase()
        UI.Run(Sub()
                   Dim main As fMain = OpenMain("localhost")
                   Check(main, "digger_empty", "digger_shop")
                   main.SearchTxt.Text = "orders"
                   ' Enter in the search box starts a search as the button does.
                   Raise(main.SearchTxt, "OnKeyUp", New KeyEventArgs(Keys.Enter))
                   ' Each checked database gets a tab titled with its hit count, an empty one
                   ' included while empty lists are not hidden.
                   Assert.Equal({"digger_empty (0)", "digger_shop (2)"}, Tabs(main))
                   Assert.Equal({"big_orders", "customer_orders"}, Hits(main, 1))
                   ' The third column gives the owner as [owner].[name]; through the stub the
                   ' owner is the part of the view's DEFINER before the @.
                   Assert.Equal("[digger].[big_orders]", List(main, 1).Items(0).SubItems(2).Text)

                   main.ChkUDF.Checked = True
                   ' Ticking functions adds customer_total; the count stays per database tab.
                   Assert.Equal({"digger_empty (0)", "digger_shop (1)"}, Search(main, "p_customer"))
                   Assert.Equal({"customer_total"}, Hits(main, 1))

                   main.ChkCol.Checked = True
                   main.ChkHideEmptyLists.Checked = True
                   ' Hiding empty lists drops the digger_empty tab, so the digger_shop tab is now
                   ' index 0.
                   Assert.Equal({"digger_shop (2)"}, Search(main, "customer_id"))
                   ' With columns ticked, the tables whose columns match are listed.
                   Assert.Equal({"customers", "orders"}, Hits(main, 0))
                   ' Pro objects are not searched in lite even when their boxes are ticked.
                   main.CHKTrig.Checked = True
                   main.ChkJobs.Checked = True
                   Assert.Equal({"digger_shop (2)"}, Search(main, "customer_id"))
               End Sub)
    End Sub

    <Fact>
    Public Sub SearchNeedsEveryTermAndReportsWhatIsMissing()
        UI.Run(Sub()
                   Dim main As fMain = OpenMain("localhost")
                   Check(main, "digger_shop")
                   ' Terms joined by + must all be found, and case is ignored: the upper-case
                   ' CUSTOMER_NAME still matches.
                   Assert.Equal({"digger_shop (1)"}, Search(main, "CUSTOMER_NAME+amount"))
                   Assert.Equal({"customer_orders"}, Hits(main, 0))
                   Assert.Equal({"digger_shop (0)"}, Search(main, "customer_name+nowhere"))
                   ' A missing term gives no hit whichever position it has among the terms.
                   Assert.Equal({"digger_shop (0)"}, Search(main, "nowhere+customer_name"))
                   ' A blank search leaves the results as they are.
                   Assert.Equal({"digger_shop (0)"}, Search(main, "   "))
                   Using dialogs As New Dialogs(Function(f) DialogResult.OK)
                       ' With every database unchecked the first search reports that none is
                       ' checked; unchecking views, the only type still ticked, then gives the
                       ' object type message, in that order.
                       Check(main)
                       Search(main, "orders")
                       main.ChkViews.Checked = False
                       Search(main, "orders")
                       Assert.Equal({"MessageBoxForm: No database is checked. Check at least one database in the list.",
                                     "MessageBoxForm: No object type is checked. Check at least one type of object to search."}, dialogs.Seen)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub ProSearchFindsProceduresTriggersAndJobsAndShowsAJobStep()
        UI.Run(Sub()
                   Dim main As fMain = OpenMain("localhost")
                   ' Setting the shared flag directly turns on the Pro object types, which a
                   ' licence key cannot do while the stub licence refuses every key.
                   GenProcs._IsProVersion = True
                   Check(main, "digger_shop")
                   main.ChkViews.Checked = False
                   main.ChkSP.Checked = True
                   main.CHKTrig.Checked = True
                   main.ChkJobs.Checked = True
                   ' Jobs belong to no database, so their hits get a separate Server jobs tab
                   ' after the database tabs.
                   Assert.Equal({"digger_shop (2)", "Server jobs (1)"}, Search(main, "amount+orders"))
                   Assert.Equal({"order_report", "orders_total"}, Hits(main, 0))
                   ' Hits are listed by name, so row 1 is orders_total.
                   Assert.Equal("orders", List(main, 0).Items(1).SubItems(1).Text)
                   Assert.Equal({"purge_orders"}, Hits(main, 1))
                   ' A job has no database; its row shows the step's command.
                   main.TabMain.SelectedIndex = 1
                   List(main, 1).Items(0).Selected = True
                   ' DoEvents lets the selection event run before the SQL text is read.
                   Application.DoEvents()
                   ' Through the stub a job's command is the event's definition.
                   Assert.Equal("DELETE FROM orders WHERE amount = 0", main.SQLText.Text)
                   ' "DELETE FROM " is 12 characters, so the term orders starts at index 12 and is
                   ' 6 long.
                   Assert.True(Highlighted(main.SQLText, 12, 6))
               End Sub)
    End Sub

    <Fact>
    Public Sub StopEndsARunningSearch()
        UI.Run(Sub()
                   Dim main As fMain = OpenMain("localhost")
                   Check(main, "digger_shop")
                   ' BeginInvoke queues the Stop click, which only runs once the search lets
                   ' messages through, after its first object; the search then ends with 1 hit
                   ' instead of 2.
                   main.BeginInvoke(New MethodInvoker(Sub() main.BtnStopDigging.PerformClick()))
                   Assert.Equal({"digger_shop (1)"}, Search(main, "orders"))
                   Assert.True(main.BtnSearch.Visible)
                   ' A new search clears the stop request, so this run finds both hits.
                   Assert.Equal({"digger_shop (2)"}, Search(main, "orders"))
               End Sub)
    End Sub

    <Fact>
    Public Sub AHitShowsHighlightedDragsAsAlterScriptAndFollowsTheFont()
        UI.Run(Sub()
                   Dim main As fMain = OpenMain("localhost")
                   Check(main, "digger_shop")
                   Search(main, "customer+amount")
                   List(main, 0).Items(0).Selected = True
                   Application.DoEvents()
                   Dim text As String = main.SQLText.Text
                   ' The shown text is the object's header, a line break, then its body as MariaDB
                   ' stores it, here starting with lower-case select.
                   Assert.StartsWith("CREATE VIEW `customer_orders` AS" & vbCrLf & "select", text)
                   Dim amount As Integer = text.IndexOf("amount")
                   Assert.True(Highlighted(main.SQLText, text.IndexOf("customer"), 8))
                   Assert.True(Highlighted(main.SQLText, amount, 6))
                   ' Only the search terms are highlighted; other words keep the plain style.
                   Assert.False(Highlighted(main.SQLText, text.IndexOf("select"), 6))
                   main.SQLText.Select(amount, 0)
                   Assert.Equal("2", main.StatusMain.Panels(1).Text)

                   ' What a dragged row carries.
                   Assert.Equal("SET QUOTED_IDENTIFIER ON" & vbCrLf & "GO" & vbCrLf & "SET ANSI_NULLS ON" & vbCrLf & "GO" & vbCrLf & vbCrLf &
                                text.Replace("CREATE VIEW", "ALTER VIEW") & vbCrLf & vbCrLf &
                                "SET QUOTED_IDENTIFIER OFF" & vbCrLf & "GO" & vbCrLf & "SET ANSI_NULLS ON" & vbCrLf & "GO", GenProcs.oDigging.DragEditTXT)

                   ' The font of the SQL text, and the terms highlighted again in it.
                   Using New Dialogs(Function(f)
                                         ' The dialog handler stands in for the user by setting
                                         ' the dialog's font to size 14 before answering OK.
                                         main.FontDialog.Font = New Font(main.SQLText.Font.FontFamily, 14)
                                         Return DialogResult.OK
                                     End Function)
                       main.MitmFont.PerformClick()
                   End Using
                   Assert.Equal(14, main.SQLText.Font.Size)
                   Assert.True(Highlighted(main.SQLText, amount, 6))
                   ' The selection left on amount by the previous check shows that the highlight
                   ' was reapplied at the new size.
                   Assert.Equal(14, main.SQLText.SelectionFont.Size)
               End Sub)
    End Sub

    <Fact>
    Public Sub ChangeViewSwitchesEveryListBetweenDetailsAndList()
        UI.Run(Sub()
                   Dim main As fMain = OpenMain("localhost")
                   Check(main, "digger_empty", "digger_shop")
                   Search(main, "orders")
                   ' Raising OnClick switches the lists of every tab, the empty digger_empty tab's
                   ' included.
                   Raise(main.BtnChangeview, "OnClick", EventArgs.Empty)
                   Assert.Equal({View.List, View.List}, {List(main, 0).View, List(main, 1).View})
                   Raise(main.BtnChangeview, "OnClick", EventArgs.Empty)
                   Assert.Equal({View.Details, View.Details}, {List(main, 0).View, List(main, 1).View})
               End Sub)
    End Sub

    <Fact>
    Public Sub SettingsAreRestoredAtTheNextStart()
        UI.Run(Sub()
                   Dim main As fMain = OpenMain("localhost")
                   Check(main, "digger_shop")
                   main.ChkSavePW.Checked = True
                   main.ChkUDF.Checked = True
                   main.ChkHideEmptyLists.Checked = True
                   main.Bounds = New Rectangle(30, 40, 900, 700)
                   main.SplitDB.SplitPosition = 260
                   main.SplitMain.SplitPosition = 150
                   main.SQLText.Font = New Font(main.SQLText.Font.FontFamily, 12)
                   ' Closing the main window stores the settings; Reload then makes the next
                   ' OpenMain read them back from storage.
                   main.Close()
                   Settings.Reload()

                   ' No server is passed here, so the values below can only come from the stored
                   ' settings; the checked database in the tree shows the saved logon was used.
                   main = OpenMain()
                   Assert.Equal({"localhost", "digger", "digger"}, {main.SQL_SVR.Text, main.SQL_USR.Text, main.SQL_PW.Text})
                   Assert.Equal({False, False, True, True}, {main.ChkWinAuthen.Checked, main.ChkViews.Checked, main.ChkUDF.Checked, main.ChkHideEmptyLists.Checked})
                   Assert.Equal({"digger_shop"}, main.TreeDBNames.Nodes.Cast(Of TreeNode).Where(Function(n) n.Checked).Select(Function(n) n.Text))
                   Assert.Equal(New Rectangle(30, 40, 900, 700), main.Bounds)
                   Assert.Equal({260, 150}, {main.SplitDB.SplitPosition, main.SplitMain.SplitPosition})
                   Assert.Equal(12, main.SQLText.Font.Size)

                   ' Without "save password" the password is not kept.
                   main.ChkSavePW.Checked = False
                   main.Close()
                   Settings.Reload()
                   Assert.Equal("", OpenMain().SQL_PW.Text)
               End Sub)
    End Sub

End Class
