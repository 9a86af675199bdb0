' Searches the source of SQL Server objects through SMO for one or more '+'-separated terms and
' shows the matches in Windows Forms controls that the caller supplies. A caller sets the
' connection properties and calls LogonToServer, which builds the shared _SVR. GetDBNames then
' lists the databases in the tree, and DigSQL_SVR asks clSQLDigTabLst for a result tab per checked
' database and fills its ListView through SearchSQL, plus SearchSQL_ServerJobs for agent jobs.
' Every result row carries its source text and a fixed sub-item layout. ShowSQL reads that layout
' back to display the text, highlight the terms and keep the drag text, which DragEditTXT turns
' into an ALTER script.
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Management
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Text


Public Class clSQLDig


    'declaration
    Private LocRM As New System.Resources.ResourceManager("SQLDigger.LangStrings", GetType(clSQLDig).Assembly)

    ''' <summary>
    ''' SMO server built by LogonToServer; SearchSQL, the job searches, GetDBNames and ShowSQL all
    ''' dereference it, so a logon must run before any of them.
    ''' </summary>
    Private _SVR As Server
    Dim _Page As TabPage
    Dim _LST As ListView
    ''' <summary>
    ''' Row chosen by the caller; ShowSQL reads its SQLText, sub-item 3 (database name) and sub-item
    ''' 4 (ObjDigType number), so the row must use the layout SearchSQL builds.
    ''' </summary>
    Dim _LSTItem As clListViewItem

    Dim _ProgBar As ProgressBar
    Dim _SQLBox As RichTextBox
    Dim _Tree As TreeView
    Dim _MainTab As TabControl
    Dim _IMGLST As ImageList

    ''' <summary>
    ''' Object kind of the row last shown by ShowSQL; DragEditTXT passes it to PrepareSQLForEdit to
    ''' choose the SET header.
    ''' </summary>
    Private _DigType As ObjDigType


    'Property's
    Private _SVRName As String
    Property SVRName() As String
        Get
            Return _SVRName
        End Get
        Set(ByVal Value As String)
            _SVRName = Value
        End Set
    End Property

    Private _USR As String
    Property USR() As String
        Get
            Return _USR
        End Get
        Set(ByVal Value As String)
            _USR = Value
        End Set
    End Property

    Private _PW As String
    Property USR_PW() As String
        Get
            Return _PW
        End Get
        Set(ByVal Value As String)
            _PW = Value
        End Set
    End Property

    Private _DB As String
    Property DB() As String
        Get
            Return _DB
        End Get
        Set(ByVal Value As String)
            _DB = Value
        End Set
    End Property

    Private _DigText As String
    ''' <summary>
    ''' Search terms separated by '+'; FindSQLWord requires every term to occur, ignoring case, and
    ''' FormatDigText highlights each term separately.
    ''' </summary>
    Property DigText() As String
        Get
            Return _DigText
        End Get
        Set(ByVal Value As String)
            _DigText = Value
        End Set
    End Property

    Private _WinAuth As Boolean
    Public Property WindowsAuth() As Boolean
        Get
            Return _WinAuth
        End Get
        Set(ByVal Value As Boolean)
            _WinAuth = Value
        End Set
    End Property
    Private _DigView As Boolean
    ''' <summary>
    ''' Each DigFor flag switches one object kind on in SearchSQL or DigSQL_SVR; DigSQL_SVR shows a
    ''' message and does nothing when all six are False.
    ''' </summary>
    Property DigForView() As Boolean
        Get
            Return _DigView
        End Get
        Set(ByVal Value As Boolean)
            _DigView = Value
        End Set
    End Property
    Private _DigSP As Boolean
    Property DigForSP() As Boolean
        Get
            Return _DigSP
        End Get
        Set(ByVal Value As Boolean)
            _DigSP = Value
        End Set
    End Property
    Private _DigUDF As Boolean
    Property DigForUDF() As Boolean
        Get
            Return _DigUDF
        End Get
        Set(ByVal Value As Boolean)
            _DigUDF = Value
        End Set
    End Property
    Private _DigTrig As Boolean
    Property DigForTrigger() As Boolean
        Get
            Return _DigTrig
        End Get
        Set(ByVal Value As Boolean)
            _DigTrig = Value
        End Set
    End Property
    Private _DigTBL As Boolean
    Property DigForTBL() As Boolean
        Get
            Return _DigTBL
        End Get
        Set(ByVal Value As Boolean)
            _DigTBL = Value
        End Set
    End Property
    Private _DigJOB As Boolean
    Property DigForJOB() As Boolean
        Get
            Return _DigJOB
        End Get
        Set(ByVal Value As Boolean)
            _DigJOB = Value
        End Set
    End Property

    ''' <summary>
    ''' DigSQL_SVR overwrites this with the tab it gets for each database and for the jobs tab, so
    ''' after a dig it refers to the last tab created.
    ''' </summary>
    Property DigTabPage() As TabPage
        Get
            Return _Page
        End Get
        Set(ByVal Value As TabPage)
            _Page = Value
        End Set
    End Property

    ''' <summary>
    ''' Replaced by DigSQL_SVR with the ListView of each new result tab; the search methods add
    ''' their columns and rows to whatever it refers to.
    ''' </summary>
    Property DigListView() As ListView
        Get
            Return _LST
        End Get
        Set(ByVal Value As ListView)
            _LST = Value
        End Set
    End Property

    Property DigProgBar() As ProgressBar
        Get
            Return _ProgBar
        End Get
        Set(ByVal Value As ProgressBar)
            _ProgBar = Value
        End Set
    End Property

    Property DigSQLBox() As RichTextBox
        Get
            Return _SQLBox
        End Get
        Set(ByVal Value As RichTextBox)
            _SQLBox = Value
        End Set
    End Property

    ''' <summary>
    ''' GetDBNames adds one top-level node per database; DigSQL_SVR searches the databases whose
    ''' top-level nodes are Checked, using the node text as the database name.
    ''' </summary>
    Property DigTreeView() As TreeView
        Get
            Return _Tree
        End Get
        Set(ByVal Value As TreeView)
            _Tree = Value
        End Set
    End Property

    Property DigListViewItem() As clListViewItem
        Get
            Return _LSTItem
        End Get
        Set(ByVal Value As clListViewItem)
            _LSTItem = Value
        End Set
    End Property

    Property DigTabCTRL() As TabControl
        Get
            Return _MainTab
        End Get
        Set(ByVal Value As TabControl)
            _MainTab = Value
        End Set
    End Property

    Property DigIMGList() As ImageList
        Get
            Return _IMGLST
        End Get
        Set(ByVal Value As ImageList)
            _IMGLST = Value
        End Set
    End Property

    Private _HideEmpty As Boolean
    ''' <summary>
    ''' When True, DigSQL_SVR disposes a result tab that got no rows instead of adding a count to
    ''' its caption.
    ''' </summary>
    Property DigHideEmptyList() As Boolean
        Get
            Return _HideEmpty
        End Get
        Set(ByVal Value As Boolean)
            _HideEmpty = Value
        End Set
    End Property

    ''' <summary>
    ''' Raw source text of the row last shown by ShowSQL, exposed unchanged for dragging.
    ''' </summary>
    Private _DragTXT As String
    ReadOnly Property DragTXT() As String
        Get
            Return _DragTXT
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the drag text as an edit script each time it is read, using the object kind stored
    ''' by the last ShowSQL call.
    ''' </summary>
    ReadOnly Property DragEditTXT() As String
        Get
            Return PrepareSQLForEdit(_DragTXT, _DigType)
        End Get
    End Property

    Private _IsDrag As Boolean

    Private _IsDragEdit As Boolean
    Property DragIsForEdit() As Boolean
        Get
            Return _IsDragEdit
        End Get
        Set(ByVal Value As Boolean)
            _IsDragEdit = Value
        End Set
    End Property

    ''' <summary>
    ''' Source text copied from the selected row by ShowSQL.
    ''' </summary>
    Private _SQLTXT As String

    ''' <summary>
    ''' Builds a new SMO server from the connection properties and returns True once the server
    ''' reports a version string; the previous _SVR is replaced even when the logon fails.
    ''' </summary>
    Function LogonToServer() As Boolean

        Dim oSVRConn As New Microsoft.SqlServer.Management.Common.ServerConnection
        Dim blRet As Boolean = False

        Try

            ' Each connection field goes through strNZ with a fallback ('(local)', 'sa' or an
            ' empty string), and the result is written back to the field, so the properties
            ' afterwards show the values used.
            _SVRName = strNZ(_SVRName, "(local)")


            _USR = strNZ(_USR, "sa")
            _PW = strNZ(_PW, "")
            _DB = strNZ(_DB, "")

            ' Integrated security sends no login or password, so _USR and _PW are ignored on this
            ' branch.
            If _WinAuth Then

                _SVR = New Microsoft.SqlServer.Management.Smo.Server
                _SVR.ConnectionContext.LoginSecure = True
                _SVR.ConnectionContext.ServerInstance = _SVRName

            Else

                _SVR = New Microsoft.SqlServer.Management.Smo.Server
                _SVR.ConnectionContext.LoginSecure = False
                _SVR.ConnectionContext.Login = _USR
                _SVR.ConnectionContext.Password = _PW
                _SVR.ConnectionContext.ServerInstance = _SVRName

            End If

            ' Reading Information.VersionString needs a round trip to the server, so this line is
            ' where a bad server or login fails. Only ConnectionException is caught and shown;
            ' other exception types reach the caller.
            If Not _SVR.Information.VersionString = "" Then blRet = True

        Catch ex As ConnectionException

            MsgBox(ex.Message)

        End Try

        Return blRet

    End Function

    '----------------------------------------------------------------------
    'Zoek naar SQL
    '----------------------------------------------------------------------
    Private Sub SearchSQL()

        ' Fills _LST with every object in database _DB whose source contains all terms of
        ' _DigText, one loop per enabled kind. The progress bar is reset for each kind, and the UI
        ' is pumped per object so the stop flag can be seen.
        Dim cntObject As Long
        Dim oDB As Database

        Dim lstItem As clListViewItem
        Dim oSPItem As StoredProcedure
        Dim oUDFItem As UserDefinedFunction
        Dim oViewItem As Smo.View
        Dim oColItem As Column
        Dim oTBLItem As Table
        Dim lstSubItem As ListViewItem.ListViewSubItem

        Dim oTrigItem As Smo.Trigger
        Dim lstTrigSubItem As ListViewItem.ListViewSubItem

        Try

            If IsDBNull(_DigText) Then Exit Sub

            _ProgBar.Value = 0

            ' Column 0 holds the object name; the trigger header is added only when triggers are
            ' searched, and any other sub-items have no header.
            _LST.Columns.Add("Object Name", 320, HorizontalAlignment.Left)

            Application.DoEvents()

            ' _DB is set by DigSQL_SVR from the checked tree node just before this call.
            oDB = _SVR.Databases(_DB)


            'enumerate triggers
            If _DigTrig Then _LST.Columns.Add(LocRM.GetString("DigColumnHdTrig"), 200, HorizontalAlignment.Left)

            'Enumerate VIEWS
            If DigForView Then

                ' Asks SMO to load IsSystemObject together with each view, so the filter below
                ' does not fetch it object by object.
                _SVR.SetDefaultInitFields(GetType(Smo.View), "IsSystemObject") 'is fast, but not necessary

                ' cntObject starts at 0 here because it is a fresh local; each later loop resets
                ' it. With 40 views the bar goes from 1 to 40.
                _ProgBar.Maximum = oDB.Views.Count

                For Each oViewItem In oDB.Views


                    cntObject += 1
                    _ProgBar.Value = cntObject

                    Application.DoEvents()

                    ' Encrypted objects are skipped because their text cannot be read. System
                    ' objects are skipped to keep the results to user code.
                    If Not oViewItem.IsEncrypted And Not oViewItem.IsSystemObject Then


                        ' Header and body are joined with a line break, so a term can match the
                        ' CREATE line as well as the body.
                        If FindSQLWord(oViewItem.TextHeader & vbCrLf & oViewItem.TextBody, _DigText) = True Then

                            ' Row layout shared by all kinds: Text is the object name, sub-item 1
                            ' is the table (empty here), 2 the name, 3 the database and 4 the
                            ' ObjDigType number; ImageIndex marks the kind in the list.
                            lstItem = New clListViewItem
                            lstItem.Text = oViewItem.Name
                            lstItem.ImageIndex = 1
                            lstItem.SQLText = oViewItem.TextHeader & vbCrLf & oViewItem.TextBody
                            _LST.Items.Add(lstItem)

                            'lege kolom voor tabel i.p.v. SP
                            lstSubItem = New ListViewItem.ListViewSubItem
                            lstSubItem.Text = ""
                            lstItem.SubItems.Add(lstSubItem)

                            lstSubItem = New ListViewItem.ListViewSubItem
                            ' For views, sub-item 2 gets the owner-qualified name, for example a
                            ' view Orders owned by dbo becomes [dbo].[Orders].
                            lstSubItem.Text = "[" & oViewItem.Owner & "].[" & oViewItem.Name & "]"
                            lstItem.SubItems.Add(lstSubItem)

                            'database
                            lstSubItem = New ListViewItem.ListViewSubItem
                            lstSubItem.Text = _DB
                            lstItem.SubItems.Add(lstSubItem)

                            'DigEnum
                            lstSubItem = New ListViewItem.ListViewSubItem
                            lstSubItem.Text = CStr(ObjDigType.VIEW)
                            lstItem.SubItems.Add(lstSubItem)
                            lstSubItem = Nothing

                        End If

                    End If

                    'Break when stop button pressed
                    If StopDigging Then Exit Sub

                Next

            End If

            If _DigSP Then

                _SVR.SetDefaultInitFields(GetType(StoredProcedure), "IsSystemObject")

                _ProgBar.Maximum = oDB.StoredProcedures.Count
                ' Reset so that the bar restarts at 1 for procedures after the views filled it.
                cntObject = 0

                For Each oSPItem In oDB.StoredProcedures

                    cntObject += 1
                    _ProgBar.Value = cntObject

                    Application.DoEvents()

                    If Not oSPItem.IsEncrypted And Not oSPItem.IsSystemObject Then

                        If FindSQLWord(oSPItem.TextHeader & vbCrLf & oSPItem.TextBody, _DigText) = True Then

                            lstItem = New clListViewItem
                            lstItem.Text = oSPItem.Name
                            lstItem.ImageIndex = 0
                            lstItem.SQLText = oSPItem.TextHeader & vbCrLf & oSPItem.TextBody
                            _LST.Items.Add(lstItem)

                            'lege kolom voor TBL i.p.v. SP
                            lstSubItem = New ListViewItem.ListViewSubItem
                            lstSubItem.Text = ""
                            lstItem.SubItems.Add(lstSubItem)

                            'SP name
                            lstSubItem = New ListViewItem.ListViewSubItem
                            lstSubItem.Text = oSPItem.Name
                            lstItem.SubItems.Add(lstSubItem)

                            'database
                            lstSubItem = New ListViewItem.ListViewSubItem
                            lstSubItem.Text = _DB
                            lstItem.SubItems.Add(lstSubItem)

                            'digEnum
                            lstSubItem = New ListViewItem.ListViewSubItem
                            lstSubItem.Text = CStr(ObjDigType.SP)
                            lstItem.SubItems.Add(lstSubItem)
                            lstSubItem = Nothing

                        End If

                    End If

                    ' Checked after each object; leaving here ends the whole search, but the rows
                    ' already added stay in the list.
                    If StopDigging Then Exit Sub

                Next

            End If

            '3: User defined functions
            '-------------------------------
            If _DigUDF Then

                _SVR.SetDefaultInitFields(GetType(UserDefinedFunction), "IsSystemObject")

                _ProgBar.Maximum = oDB.UserDefinedFunctions.Count
                cntObject = 0

                For Each oUDFItem In oDB.UserDefinedFunctions

                    cntObject += 1
                    _ProgBar.Value = cntObject

                    Application.DoEvents()

                    If Not oUDFItem.IsEncrypted And Not oUDFItem.IsSystemObject Then

                        If FindSQLWord(oUDFItem.TextHeader & vbCrLf & oUDFItem.TextBody, _DigText) = True Then

                            lstItem = New clListViewItem

                            lstItem.Text = oUDFItem.Name
                            lstItem.ImageIndex = 2
                            lstItem.SQLText = oUDFItem.TextHeader & vbCrLf & oUDFItem.TextBody
                            _LST.Items.Add(lstItem)

                            'lege kolom voor tabel i.p.v. SP
                            lstSubItem = New ListViewItem.ListViewSubItem
                            lstSubItem.Text = ""
                            lstItem.SubItems.Add(lstSubItem)

                            'SP name
                            lstSubItem = New ListViewItem.ListViewSubItem
                            lstSubItem.Text = oUDFItem.Name
                            lstItem.SubItems.Add(lstSubItem)

                            'database
                            lstSubItem = New ListViewItem.ListViewSubItem
                            lstSubItem.Text = _DB
                            lstItem.SubItems.Add(lstSubItem)

                            'digEnum
                            lstSubItem = New ListViewItem.ListViewSubItem
                            lstSubItem.Text = CStr(ObjDigType.UDF)
                            lstItem.SubItems.Add(lstSubItem)
                            lstSubItem = Nothing

                        End If

                    End If
                    If StopDigging Then Exit Sub

                Next

            End If

            'Trigger loop, enkel voor sperpro
            '-------------------------------
            If _IsProVersion Then

                ' Triggers are searched only when both _IsProVersion and _DigTrig are set. The bar
                ' counts tables, not triggers, because triggers are reached through each table.
                If _DigTrig Then

                    _SVR.SetDefaultInitFields(GetType(Smo.Trigger), "IsSystemObject")

                    _ProgBar.Maximum = oDB.Tables.Count
                    cntObject = 0

                    For Each oTBLItem In oDB.Tables

                        ' Value is set before the increment, so for tables the bar runs from 0 to
                        ' Count - 1.
                        _ProgBar.Value = cntObject
                        Application.DoEvents()
                        cntObject += 1

                        For Each oTrigItem In oTBLItem.Triggers

                            If Not oTrigItem.IsEncrypted And Not oTrigItem.IsSystemObject Then

                                If FindSQLWord(oTrigItem.TextHeader & vbCrLf & oTrigItem.TextBody, _DigText) = True Then

                                    lstItem = New clListViewItem

                                    lstItem.Text = oTrigItem.Name
                                    lstItem.ImageIndex = 3
                                    lstItem.SQLText = oTrigItem.TextHeader & vbCrLf & oTrigItem.TextBody
                                    _LST.Items.Add(lstItem)
                                    'table
                                    lstTrigSubItem = New ListViewItem.ListViewSubItem
                                    ' Sub-item 1 gets the owning table, which fills the trigger
                                    ' column added at the start.
                                    lstTrigSubItem.Text = oTBLItem.Name
                                    lstItem.SubItems.Add(lstTrigSubItem)
                                    'SP
                                    lstTrigSubItem = New ListViewItem.ListViewSubItem
                                    lstTrigSubItem.Text = oTrigItem.Name
                                    lstItem.SubItems.Add(lstTrigSubItem)
                                    'database
                                    lstTrigSubItem = New ListViewItem.ListViewSubItem
                                    lstTrigSubItem.Text = _DB
                                    lstItem.SubItems.Add(lstTrigSubItem)
                                    'digEnum
                                    lstTrigSubItem = New ListViewItem.ListViewSubItem
                                    lstTrigSubItem.Text = CStr(ObjDigType.TRIG)
                                    lstItem.SubItems.Add(lstTrigSubItem)
                                    lstTrigSubItem = Nothing

                                End If

                            End If
                            If StopDigging Then Exit Sub

                        Next
                    Next
                End If
            End If


            'Dig trough TABLES
            If _DigTBL Then

                _SVR.SetDefaultInitFields(GetType(Table), "IsSystemObject")

                _ProgBar.Maximum = oDB.Tables.Count
                cntObject = 0

                ' Tables are matched on column names only, not on any source text, and each table
                ' gives at most one row.
                For Each oTBLItem In oDB.Tables

                    _ProgBar.Value = cntObject
                    Application.DoEvents()
                    cntObject += 1

                    lstItem = New clListViewItem

                    For Each oColItem In oTBLItem.Columns

                        ' IsSystemObject is loaded with each table through SetDefaultInitFields
                        ' above, so this test is cheap even though it runs once per column.
                        If Not oTBLItem.IsSystemObject Then

                            If FindSQLWord(oColItem.Name, _DigText) = True Then

                                lstItem.SQLText = oColItem.Name & vbCrLf
                                lstItem.Text = oTBLItem.Name
                                lstItem.ImageIndex = 6

                                _LST.Items.Add(lstItem)

                                'table
                                lstTrigSubItem = New ListViewItem.ListViewSubItem
                                lstTrigSubItem.Text = oTBLItem.Name
                                lstItem.SubItems.Add(lstTrigSubItem)
                                'print name in SP VEld
                                lstTrigSubItem = New ListViewItem.ListViewSubItem
                                lstTrigSubItem.Text = oTBLItem.Name
                                lstItem.SubItems.Add(lstTrigSubItem)
                                'database
                                lstTrigSubItem = New ListViewItem.ListViewSubItem
                                lstTrigSubItem.Text = _DB
                                lstItem.SubItems.Add(lstTrigSubItem)
                                'digEnum
                                lstTrigSubItem = New ListViewItem.ListViewSubItem
                                lstTrigSubItem.Text = CStr(ObjDigType.TBL)
                                lstItem.SubItems.Add(lstTrigSubItem)
                                lstTrigSubItem = Nothing

                                ' After a hit, SQLText is replaced with the names of all the
                                ' table's columns, one per line, so ShowSQL shows the whole table
                                ' rather than the single matching column.
                                lstItem.SQLText = EnumTblColumns(oTBLItem)

                                ' Leaves the column loop after the first match, so one lstItem is
                                ' added once; a new lstItem is created for the next table.
                                Exit For

                            End If

                        End If

                        If StopDigging Then Exit Sub

                    Next
                Next
            End If

        Catch ex As Exception

            ' Any failure shows its message and ends the search for this database; DigSQL_SVR then
            ' goes on to label or dispose the tab.
            MsgBox(ex.Message)

        End Try

        oSPItem = Nothing

    End Sub

    ''' <summary>
    ''' Searches the command text of every step of every SQL Agent job on the server, only when
    ''' _IsProVersion is set. It gives one row per matching step, so a job can appear several times.
    ''' </summary>
    Private Sub SearchSQL_ServerJobs()

        Dim lstItem As clListViewItem
        Dim oJob As Smo.Agent.Job
        Dim oJobStep As Smo.Agent.JobStep
        Dim cntObject As Long
        Dim lstSubItem As ListViewItem.ListViewSubItem

        Try

            If _IsProVersion Then


                If IsDBNull(_DigText) Then Exit Sub

                _ProgBar.Value = 0

                Application.DoEvents()

                ' These three headers replace the object layout for the jobs tab: job name, step
                ' ID and step name.
                _LST.Columns.Add("Job name", 320, HorizontalAlignment.Left)
                _LST.Columns.Add("Step", 100, HorizontalAlignment.Left)
                _LST.Columns.Add("Step name", 300, HorizontalAlignment.Left)

                _ProgBar.Maximum = _SVR.JobServer.Jobs.Count
                cntObject = 0

                For Each oJob In _SVR.JobServer.Jobs

                    _ProgBar.Value = cntObject

                    Application.DoEvents()

                    cntObject += 1

                    For Each oJobStep In oJob.JobSteps

                        ' Only the step command is searched; job and step names are not matched.
                        If FindSQLWord(oJobStep.Command.ToString, _DigText) = True Then

                            lstItem = New clListViewItem
                            lstItem.Text = oJob.Name
                            lstItem.ImageIndex = 5
                            _LST.Items.Add(lstItem)
                            lstItem.SQLText = oJobStep.Command.ToString

                            lstSubItem = New ListViewItem.ListViewSubItem
                            ' Job rows keep the shared layout but use sub-item 1 for the step ID
                            ' and sub-item 2 for the step name; sub-item 3, the database, is left
                            ' empty.
                            lstSubItem.Text = oJobStep.ID
                            lstItem.SubItems.Add(lstSubItem)
                            lstSubItem = New ListViewItem.ListViewSubItem
                            lstSubItem.Text = oJobStep.Name
                            lstItem.SubItems.Add(lstSubItem)
                            lstSubItem = New ListViewItem.ListViewSubItem
                            lstSubItem.Text = ""
                            lstItem.SubItems.Add(lstSubItem)
                            lstSubItem = New ListViewItem.ListViewSubItem
                            lstSubItem.Text = CStr(ObjDigType.JOB)
                            lstItem.SubItems.Add(lstSubItem)
                            lstSubItem = Nothing

                        End If

                        If StopDigging Then Exit Sub

                    Next
                Next
            End If

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub


    ''' <summary>
    ''' Runs the same agent-job step search as SearchSQL_ServerJobs, without the _IsProVersion
    ''' check. It sets _LST to Nothing at the end, so DigListView must be assigned again before any
    ''' later search.
    ''' </summary>
    Private Sub SearchSQL_DTS()

        Try

            If IsDBNull(_DigText) Then Exit Sub

            _ProgBar.Value = 0

            Application.DoEvents()

            _LST.Columns.Add("Job name", 320, HorizontalAlignment.Left)
            _LST.Columns.Add("Step", 100, HorizontalAlignment.Left)
            _LST.Columns.Add("Step name", 300, HorizontalAlignment.Left)

            Dim lstItem As clListViewItem
            Dim oJob As Smo.Agent.Job
            Dim oJobStep As Smo.Agent.JobStep
            Dim cntObject As Long

            _ProgBar.Maximum = _SVR.JobServer.Jobs.Count
            cntObject = 0

            For Each oJob In _SVR.JobServer.Jobs

                _ProgBar.Value = cntObject

                Application.DoEvents()

                cntObject += 1

                For Each oJobStep In oJob.JobSteps

                    If FindSQLWord(oJobStep.Command.ToString, _DigText) = True Then


                        lstItem = New clListViewItem
                        lstItem.Text = oJob.Name
                        lstItem.ImageIndex = 5
                        _LST.Items.Add(lstItem)
                        lstItem.SQLText = oJobStep.Command.ToString

                        Dim lstSubItem As ListViewItem.ListViewSubItem

                        lstSubItem = New ListViewItem.ListViewSubItem
                        lstSubItem.Text = oJobStep.ID
                        lstItem.SubItems.Add(lstSubItem)
                        lstSubItem = New ListViewItem.ListViewSubItem
                        lstSubItem.Text = oJobStep.Name
                        lstItem.SubItems.Add(lstSubItem)
                        lstSubItem = New ListViewItem.ListViewSubItem
                        lstSubItem.Text = ""
                        lstItem.SubItems.Add(lstSubItem)
                        lstSubItem = New ListViewItem.ListViewSubItem
                        lstSubItem.Text = CStr(ObjDigType.JOB)
                        lstItem.SubItems.Add(lstSubItem)
                        lstSubItem = Nothing

                    End If

                    If StopDigging Then Exit Sub

                Next
            Next

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

        _LST = Nothing

    End Sub

    ''' <summary>
    ''' Returns True when every '+'-separated term of Search_TXT occurs in SQL_Txt, ignoring case.
    ''' For "cust+order" the first pass finds '+' at 5 and tests "cust", then cntPos becomes 6. The
    ''' next pass finds no '+' and tests "order". After a term misses, WordFound stays False and the
    ''' rest are skipped.
    ''' </summary>
    Private Function FindSQLWord(ByVal SQL_Txt As String, ByVal Search_TXT As String) As Boolean

        Dim cntPos As Integer = 1
        Dim search_Pos As Integer
        Dim search_Str As String
        Dim WordFound As Boolean = True

        Do


            ' search_Pos is the position of the next '+' at or after cntPos, or 0 when the last
            ' term has been reached.
            search_Pos = InStr(cntPos, Search_TXT, "+", CompareMethod.Text)

            If WordFound = True Then
                If search_Pos > 0 Then

                    search_Str = Mid(Search_TXT, cntPos, search_Pos - cntPos)

                    If InStr(1, SQL_Txt, search_Str, CompareMethod.Text) > 0 Then
                        WordFound = True
                    Else
                        WordFound = False
                    End If

                Else
                    search_Str = Mid(Search_TXT, cntPos)

                    If InStr(1, SQL_Txt, search_Str, CompareMethod.Text) > 0 Then
                        WordFound = True
                    Else
                        WordFound = False
                    End If

                    Exit Do

                End If
            End If

            ' Moves past the '+' to the start of the next term; once search_Pos is 0 the loop
            ' condition ends the scan.
            cntPos = search_Pos + 1

        Loop Until search_Pos = 0

        FindSQLWord = WordFound

    End Function

    '----------------------------------------------------------------------
    'MAIN SUB TO DIG
    '----------------------------------------------------------------------
    Sub DigSQL_SVR()

        ' Creates the result tabs through clSQLDigTabLst; every tab's ListView and TabPage are
        ' taken into _LST and _Page before the search that fills them.
        Dim oLSTCLS As New clSQLDigTabLst
        Dim cntSelectedDB As Integer
        Dim MainTreeNode As TreeNode


        ' At least one object kind must be chosen, otherwise there is nothing to search.
        If Not DigForView And Not _DigSP And Not _DigUDF And Not _DigTrig And Not _DigTBL And Not DigForJOB Then

            MsgBox(LocRM.GetString("DigNoObjectsSelected"))
            Exit Sub

        End If

        ' Only top-level nodes are looked at, and each checked node becomes its own tab and its
        ' own SearchSQL call.
        For Each MainTreeNode In _Tree.Nodes


            If MainTreeNode.Checked = True Then

                ' The tab is named after the database, and the search text is handed to the tab
                ' object.
                oLSTCLS.AddTabLST(_MainTab, _IMGLST, MainTreeNode.Text)
                _LST = oLSTCLS.DigListView
                _Page = oLSTCLS.DigTabPage
                _DB = MainTreeNode.Text
                oLSTCLS.SQLSearch = _DigText
                'DoSearch
                SearchSQL()
                cntSelectedDB += 1

                ' An empty tab is disposed when hiding is on; otherwise the caption gets the hit
                ' count, for example "Sales" with 3 rows becomes "Sales (3)".
                If _LST.Items.Count = 0 And _HideEmpty = True Then
                    _Page.Dispose()
                Else
                    _Page.Text &= " (" & _LST.Items.Count & ")"
                End If

            End If

        Next

        ' Jobs are server-wide, so they get one extra tab after all the database tabs, whether or
        ' not any database was checked.
        If DigForJOB Then
            oLSTCLS.AddTabLST(_MainTab, _IMGLST, "Server jobs")

            _LST = oLSTCLS.DigListView
            _Page = oLSTCLS.DigTabPage

            oLSTCLS.SQLSearch = _DigText

            SearchSQL_ServerJobs()

            If _LST.Items.Count = 0 And _HideEmpty = True Then
                _Page.Dispose()
            Else
                _Page.Text &= " (" & _LST.Items.Count & ")"
            End If

        Else

            ' The no-database message appears only when jobs are not searched, since a jobs-only
            ' dig needs no database.
            If cntSelectedDB = 0 Then

                MsgBox(LocRM.GetString("DigNoDBSelected"))

            End If

        End If

    End Sub

    '----------------------------------------------------------------------------------------------------
    Sub ShowSQL()
        'Show SQL

        Dim oDB As Database

        Try

            _SQLBox.Text = ""

            ' Reads back the layout written by the search methods: sub-item 3 is the database name
            ' and sub-item 4 the ObjDigType number stored as text.
            With _LSTItem

                oDB = _SVR.Databases(.SubItems(3).Text)
                _DigType = CInt(.SubItems(4).Text)
                _SQLTXT = .SQLText

            End With

            ' The same text is kept for dragging and put into the box before highlighting, because
            ' HightLightText searches the box's Text.
            _DragTXT = _SQLTXT
            _SQLBox.Text = _SQLTXT


            FormatDigText()


        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub

    '----------------------------------------------------------------------------------------------------
    Sub FormatDigText()

        ' Splits _DigText on '+' in the same way as FindSQLWord and highlights every occurrence of
        ' each term in _SQLBox.
        Dim cntPos As Integer = 1
        Dim nStr As String
        Dim nPos As Integer

        Try

            Do

                nPos = InStr(cntPos, _DigText, "+", CompareMethod.Text)

                If nPos > 0 Then

                    nStr = Mid(_DigText, cntPos, nPos - cntPos)

                    HightLightText(nStr)

                Else

                    nStr = Mid(_DigText, cntPos)

                    HightLightText(nStr)

                    Exit Sub


                End If

                cntPos = nPos + 1
            Loop Until nPos = 0

        Catch ex As Exception

            ' Error 91, object variable not set, is passed over without a message; any other error
            ' is shown with its number.
            Select Case Err.Number

                Case 91

                Case Else

                    Dim exErr As ErrObject = Err
                    MsgBox(exErr.Number & ": " & exErr.Description)
                    exErr = Nothing

            End Select

        End Try

    End Sub

    '---------------------------------------------------------------

    Private Sub HightLightText(ByVal AWord As String)

        ' Highlights every occurrence of AWord in _SQLBox, ignoring case, in bold blue. Empty
        ' words return at once, since InStr would keep finding them at the same place.
        Dim CharLoc As Integer = 1
        Dim nFont As System.Drawing.Font

        If String.IsNullOrEmpty(AWord) Then Exit Sub

        Try

            With _SQLBox

                Do

                    ' InStr is 1-based, so CharLoc - 1 below is the 0-based SelectionStart. In
                    ' "abc abc" the word "abc" is found at 1 and then 5, and the search from 8
                    ' returns 0, which ends the loop.
                    CharLoc = InStr(CharLoc, .Text, AWord, CompareMethod.Text)

                    If CharLoc > 0 Then

                        ' The bold font is built from the box's base font, so highlighting keeps
                        ' the family and size.
                        nFont = .Font

                        .SelectionLength = AWord.Length

                        .SelectionStart = CharLoc - 1

                        .SelectionFont = New Font(nFont.FontFamily, nFont.Size, FontStyle.Bold)

                        .SelectionColor = Color.Blue

                        Application.DoEvents()

                        ' Skips past the match, so matches do not overlap.
                        CharLoc += AWord.Length

                    End If

                Loop Until CharLoc = 0

                ' Clears the selection so the last highlight is not left selected.
                .SelectionLength = 0

            End With

        Catch ex As Exception

            Dim exErr As ErrObject = Err
            MsgBox(exErr.Number & ": " & exErr.Description)
            exErr = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Replaces the tree's top-level nodes with one node per database on _SVR. It then sets _Tree
    ''' to Nothing, so DigTreeView must be assigned again before DigSQL_SVR walks the tree.
    ''' </summary>
    Sub GetDBNames()

        Dim oDB As Database
        Dim trNode As TreeNode

        Try

            _Tree.Nodes.Clear()

            For Each oDB In _SVR.Databases

                trNode = _Tree.Nodes.Add(oDB.Name)
                ' The same image is used when a node is selected or not.
                trNode.ImageIndex = 4
                trNode.SelectedImageIndex = 4

            Next
        Catch ex As Exception

            MsgBox(ex.Message)

        End Try
        trNode = Nothing
        _Tree = Nothing

    End Sub


    ''---------------------------------------------------------------------------------------------------------
    'Haalt de ALTER statement uit de create voor een edit
    ''---------------------------------------------------------------------------------------------------------
    Private Function PrepareSQLForEdit(ByVal OrgSQL As String, ByVal oDigType As ObjDigType) As String

        ' Turns stored CREATE text into an edit script: the first "CREATE " becomes "ALTER ", a
        ' SET header chosen by object kind goes in front, and a fixed SET trailer is appended.
        Dim sHead As String = ""
        Dim SQLTXT As String

        ' Only the first match is replaced, ignoring case. "create procedure dbo.p ..." becomes
        ' "ALTER procedure dbo.p ..." and any later CREATE in the body stays as it is.
        SQLTXT = Replace(OrgSQL, "CREATE ", "ALTER ", 1, 1, CompareMethod.Text)

        ' Tables and jobs match no case, so they get an empty header but still get the trailer
        ' below.
        Select Case oDigType

            Case ObjDigType.SP

                sHead = "SET QUOTED_IDENTIFIER OFF" & vbCrLf & "GO" & vbCrLf & "SET ANSI_NULLS OFF" & vbCrLf & "GO" & vbCrLf & vbCrLf

            Case ObjDigType.VIEW
                sHead = "SET QUOTED_IDENTIFIER ON" & vbCrLf & "GO" & vbCrLf & "SET ANSI_NULLS ON" & vbCrLf & "GO" & vbCrLf & vbCrLf
            Case ObjDigType.UDF
                sHead = "SET QUOTED_IDENTIFIER OFF" & vbCrLf & "GO" & vbCrLf & "SET ANSI_NULLS OFF" & vbCrLf & "GO" & vbCrLf & vbCrLf
            Case ObjDigType.TRIG
                sHead = "SET QUOTED_IDENTIFIER ON" & vbCrLf & "GO" & vbCrLf & "SET ANSI_NULLS ON" & vbCrLf & "GO" & vbCrLf & vbCrLf

        End Select

        ' The trailer is appended for every kind, so the script always ends with QUOTED_IDENTIFIER
        ' OFF and ANSI_NULLS ON, each followed by GO.
        Return sHead & SQLTXT & vbCrLf & vbCrLf & "SET QUOTED_IDENTIFIER OFF" & vbCrLf & "GO" & vbCrLf & "SET ANSI_NULLS ON" & vbCrLf & "GO"

    End Function

    ''' <summary>
    ''' Lists the table's column names in collection order, each followed by a line break; on an
    ''' error it shows the message and returns the names gathered so far.
    ''' </summary>
    Private Function EnumTblColumns(ByVal oTBL As Table) As String

        Dim TBLStr As String = ""

        Try

            For Each oColItem As Column In oTBL.Columns

                TBLStr &= oColItem.Name & vbCrLf


            Next

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

        Return TBLStr

    End Function

End Class
