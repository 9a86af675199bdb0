' Wraps the application's My.Settings values as properties so that the rest of the program reads
' and writes them through one object. Only DBTree is held in the instance itself. SaveSettings and
' GetSelectedDBs tie the settings to that database TreeView: saving turns the checked top-level
' nodes into the semicolon-separated SelectedDBs string, and loading splits the string and checks
' nodes with matching text. DBTree must be assigned before either call, and the nodes must already
' exist for GetSelectedDBs to check them. Constructing the object first deletes an old registry
' key tree under HKEY_CURRENT_USER.
Imports Microsoft.Win32
Imports System.Windows.Forms

Public Class clSQLDigSettings

    ''' <summary>
    ''' Not persisted; it is kept only so SaveSettings and GetSelectedDBs can walk its nodes.
    ''' </summary>
    Private m_DBTree As TreeView

    'general
    Public Property SVR() As String
        Get
            Return My.Settings.SVR
        End Get
        Set(ByVal value As String)
            My.Settings.SVR = value
        End Set
    End Property
    Public Property USR() As String
        Get
            Return My.Settings.USR
        End Get
        Set(ByVal value As String)
            My.Settings.USR = value
        End Set
    End Property
    ''' <summary>
    ''' SaveSettings blanks this before saving when SavePW is False.
    ''' </summary>
    Public Property PW() As String
        Get
            Return My.Settings.PW
        End Get
        Set(ByVal value As String)
            My.Settings.PW = value
        End Set
    End Property
    ''' <summary>
    ''' Database names joined by semicolons, for example "master;Sales", with no trailing separator.
    ''' </summary>
    Public Property SelectedDBs() As String
        Get
            Return My.Settings.SelectedDBs
        End Get
        Set(ByVal value As String)
            My.Settings.SelectedDBs = value
        End Set
    End Property
    Public Property SavePW() As Boolean
        Get
            Return My.Settings.SavePW
        End Get
        Set(ByVal value As Boolean)
            My.Settings.SavePW = value
        End Set
    End Property
    Public Property WinAuth() As Boolean
        Get
            Return My.Settings.WinAuth
        End Get
        Set(ByVal value As Boolean)
            My.Settings.WinAuth = value
        End Set
    End Property
    Public Property DigSP() As Boolean
        Get
            Return My.Settings.DigSP
        End Get
        Set(ByVal value As Boolean)
            My.Settings.DigSP = value
        End Set
    End Property
    Public Property DigTrig() As Boolean
        Get
            Return My.Settings.DigTrig
        End Get
        Set(ByVal value As Boolean)
            My.Settings.DigTrig = value
        End Set
    End Property
    Public Property DigUDF() As Boolean
        Get
            Return My.Settings.DigUDF
        End Get
        Set(ByVal value As Boolean)
            My.Settings.DigUDF = value
        End Set
    End Property
    Public Property DigView() As Boolean
        Get
            Return My.Settings.DigView
        End Get
        Set(ByVal value As Boolean)
            My.Settings.DigView = value
        End Set
    End Property
    Public Property DigTBL() As Boolean
        Get
            Return My.Settings.DigTBL
        End Get
        Set(ByVal value As Boolean)
            My.Settings.DigTBL = value
        End Set
    End Property
    Public Property DigJOB() As Boolean
        Get
            Return My.Settings.DigJOB
        End Get
        Set(ByVal value As Boolean)
            My.Settings.DigJOB = value
        End Set
    End Property
    Public Property HideEmpty() As Boolean
        Get
            Return My.Settings.HideEmpty
        End Get
        Set(ByVal value As Boolean)
            My.Settings.HideEmpty = value
        End Set
    End Property

    ' form settings e.g. position
    Public Property FRM_Height() As Long
        Get
            Return My.Settings.FRM_Height
        End Get
        Set(ByVal value As Long)
            My.Settings.FRM_Height = value
        End Set
    End Property
    Public Property FRM_Width() As Long
        Get
            Return My.Settings.FRM_Width
        End Get
        Set(ByVal value As Long)
            My.Settings.FRM_Width = value
        End Set
    End Property
    Public Property FRM_X() As Long
        Get
            Return My.Settings.FRM_X
        End Get
        Set(ByVal value As Long)
            My.Settings.FRM_X = value
        End Set
    End Property
    Public Property FRM_Y() As Long
        Get
            Return My.Settings.FRM_Y
        End Get
        Set(ByVal value As Long)
            My.Settings.FRM_Y = value
        End Set
    End Property
    Public Property FRM_Split_1() As Long
        Get
            Return My.Settings.FRM_Split_1
        End Get
        Set(ByVal value As Long)
            My.Settings.FRM_Split_1 = value
        End Set
    End Property
    Public Property FRM_Split_2() As Long
        Get
            Return My.Settings.FRM_Split_2
        End Get
        Set(ByVal value As Long)
            My.Settings.FRM_Split_2 = value
        End Set
    End Property
    'treeview, lstview
    Public Property DBTree() As TreeView
        Get
            Return m_DBTree
        End Get
        Set(ByVal value As TreeView)
            m_DBTree = value
        End Set
    End Property

    'Printing settings
    Public Property PrintFontName() As String
        Get
            Return My.Settings.PrintFontName
        End Get
        Set(ByVal value As String)
            My.Settings.PrintFontName = value
        End Set
    End Property
    Public Property PrintFontSize() As Single
        Get
            Return My.Settings.PrintFontSize
        End Get
        Set(ByVal value As Single)
            My.Settings.PrintFontSize = value
        End Set
    End Property
    Public Property PrintFontBold() As Boolean
        Get
            Return My.Settings.PrintFontBold
        End Get
        Set(ByVal value As Boolean)
            My.Settings.PrintFontBold = value
        End Set
    End Property

    'license
    Public Property DigLicense() As String
        Get
            Return My.Settings.DigLicense
        End Get
        Set(ByVal value As String)
            My.Settings.DigLicense = value
        End Set
    End Property
    Public Property DigLicensedTo() As String
        Get
            Return My.Settings.DigLicensedTo
        End Get
        Set(ByVal value As String)
            My.Settings.DigLicensedTo = value
        End Set
    End Property
    'generic code
    Public Sub SaveSettings()
        ' Errors are skipped statement by statement rather than raised, so a caller gets no
        ' exception when part of the save fails.
        On Error Resume Next
        ' Clearing the in-memory value before Save keeps the password out of the stored file, and
        ' it also leaves PW empty for the rest of the session.
        If My.Settings.SavePW = False Then My.Settings.PW = ""
        Dim sDBList As String = ""
        ' Only top-level nodes are read; checked child nodes are ignored.
        For Each node As TreeNode In m_DBTree.Nodes
            If node.Checked = True Then
                sDBList = sDBList & node.Text & ";"
            End If
        Next
        If sDBList <> "" Then
            ' Drops the trailing separator, so "master;Sales;" becomes "master;Sales"; with
            ' nothing checked the string stays empty.
            sDBList = Left(sDBList, Len(sDBList) - 1)
        End If
        ' Written even when empty, so unchecking every database clears the saved list.
        My.Settings.SelectedDBs = sDBList
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Only checks nodes and never unchecks them, so it adds to whatever is already checked. An
    ''' empty list does nothing, and any exception is swallowed.
    ''' </summary>
    Public Sub GetSelectedDBs()
        Dim sDBList As String = Me.SelectedDBs
        If sDBList <> "" Then
            Dim intComa As Integer
            Dim sDB As String
            Dim i As Integer = 1
            Try
                Do
                    ' Trace for "master;Sales": from i = 1 the separator is found at 7, which
                    ' gives "master", and i becomes 8. The next search finds none, so Mid from 8
                    ' gives "Sales" and the Sub exits.
                    intComa = InStr(i, sDBList, ";", CompareMethod.Text)
                    If intComa > 0 Then
                        sDB = Mid(sDBList, i, intComa - i)
                        SetTreeCheck(m_DBTree, sDB)
                    Else
                        sDB = Mid(sDBList, i)
                        SetTreeCheck(m_DBTree, sDB)
                        Exit Sub
                    End If
                    ' Moves past the separator. The Else branch always exits, so the loop only
                    ' continues after a separator was found.
                    i = intComa + 1
                Loop While intComa > 0
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Every top-level node whose text equals the word is checked, so duplicate names are all
    ''' checked.
    ''' </summary>
    Private Sub SetTreeCheck(ByVal cTreeDBs As TreeView, ByVal AWord As String)
        On Error Resume Next
        Dim oNode As TreeNode
        For Each oNode In cTreeDBs.Nodes
            If oNode.Text = AWord Then
                oNode.Checked = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes the whole subkey tree from the current user's registry hive. If the key is missing,
    ''' the error is skipped.
    ''' </summary>
    Private Sub DeleteRegDigger1_1()
        On Error Resume Next
        Dim regkey As RegistryKey
        Dim key As String
        regkey = Registry.CurrentUser
        key = "Software\VB and VBA Program Settings\SQLDigger"
        regkey.DeleteSubKeyTree(key)
        regkey = Nothing
    End Sub

    ''' <summary>
    ''' Runs the registry removal each time a settings object is created.
    ''' </summary>
    Public Sub New()
        DeleteRegDigger1_1()
    End Sub

End Class
