Imports System.ComponentModel
Imports System.Configuration
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test bodies the way the program runs: on a UI thread of their own, with the program's
''' settings at their defaults, and answers the modal windows that open meanwhile.
''' </summary>
Module UI

    Public ReadOnly Property Settings As SQLDigger.My.MySettings
        Get
            Return SQLDigger.My.MySettings.Default
        End Get
    End Property

    Private ReadOnly Work As New Concurrent.BlockingCollection(Of Action)

    ''' <summary>
    ''' The one UI thread of the test run, as the program has one: Mono hands background
    ''' results to the thread that first used Windows Forms.
    ''' </summary>
    Private ReadOnly UiThread As Thread = StartUiThread()

    Private Function StartUiThread() As Thread
        Dim t As New Thread(Sub()
                                Application.EnableVisualStyles()
                                For Each item As Action In Work.GetConsumingEnumerable()
                                    item()
                                Next
                            End Sub) With {.IsBackground = True}
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' Runs the body on the UI thread with default settings (the internet warning already
    ''' answered with "do not check") and the program's shared state cleared.
    ''' </summary>
    Sub Run(ByVal body As Action)
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim
            Work.Add(Sub()
                         Try
                             For Each p As SettingsProperty In Settings.Properties
                                 Settings(p.Name) = TypeDescriptor.GetConverter(p.PropertyType).ConvertFromInvariantString(CStr(p.DefaultValue))
                             Next
                             Settings.wwwConnectWarningDontShow = True
                             SQLDigger.GenProcs._IsProVersion = False
                             SQLDigger.GenProcs.StopDigging = False
                             body()
                         Catch ex As Exception
                             failure = ex
                         Finally
                             For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                 f.Dispose()
                             Next
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' Lets the UI thread handle its messages until the condition holds (at most 20 s).
    ''' </summary>
    Sub PumpUntil(ByVal condition As Func(Of Boolean))
        Dim until As Date = Now.AddSeconds(20)
        While Not condition() AndAlso Now < until
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Assert.True(condition(), "timed out")
    End Sub

    ''' <summary>
    ''' The main window as the program opens it, logged on when logon data are given (a
    ''' SQL login, or Windows authentication when user is Nothing); every dialog that opens while
    ''' it loads is answered by closing it.
    ''' </summary>
    Function OpenMain(Optional ByVal server As String = Nothing, Optional ByVal user As String = "digger", Optional ByVal password As String = "digger") As SQLDigger.fMain
        If server IsNot Nothing Then
            Settings.SVR = server
            Settings.WinAuth = user Is Nothing
            Settings.USR = If(user, "")
            Settings.PW = password
        End If
        Dim main As New SQLDigger.fMain
        Using New Dialogs(Function(f) DialogResult.Cancel)
            main.Show()
            Application.DoEvents()
        End Using
        Return main
    End Function

    ''' <summary>
    ''' The text of a message box, or the title of another window.
    ''' </summary>
    Function MessageText(ByVal f As Form) As String
        Dim field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(field Is Nothing, f.Text, CStr(field.GetValue(f)))
    End Function

End Module

''' <summary>
''' While it lives, each modal window that opens on this thread is noted (type name and text) and
''' handed to the answer at each tick until it gives the result that closes it.
''' </summary>
Class Dialogs
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly _Answer As Func(Of Form, DialogResult?)
    Private ReadOnly _Seen As New HashSet(Of Form)
    Private ReadOnly _Answered As New HashSet(Of Form)
    Private WithEvents _Timer As New Windows.Forms.Timer With {.Interval = 50}

    Sub New(ByVal answer As Func(Of Form, DialogResult?))
        _Answer = answer
        _Timer.Start()
    End Sub

    Private Sub OnTick(ByVal sender As Object, ByVal e As EventArgs) Handles _Timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal AndAlso f.Visible AndAlso Not _Answered.Contains(f) Then
                If _Seen.Add(f) Then Seen.Add(f.GetType().Name & ": " & MessageText(f))
                Dim result As DialogResult? = _Answer(f)
                If result.HasValue Then
                    _Answered.Add(f)
                    f.DialogResult = result.Value
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Also disposes the windows it saw: Mono would otherwise dispose them later on its finalizer
    ''' thread, where their owner's layout fails.
    ''' </summary>
    Sub Dispose() Implements IDisposable.Dispose
        _Timer.Dispose()
        For Each f As Form In _Seen
            f.Dispose()
        Next
    End Sub
End Class
