Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers. Every form is made and shown on one UI thread, so that the timers of the
''' program's dialogs tick in the modal loops that the tests run. The test host's HOME is
''' tests/bin/home (CalvoRo.Tests.vbproj), so Mono's registry there stays apart from the user's.
''' </summary>
Friend Module Ui

    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly uiThread As Thread = StartUiThread()

    Private Function StartUiThread() As Thread
        Dim t As New Thread(Sub()
                                For Each job As Action In work.GetConsumingEnumerable()
                                    job()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>Runs body on the UI thread and waits for it; what it throws fails the test.</summary>
    Public Sub OnUiThread(ByVal body As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ExceptionDispatchInfo.Capture(ex)
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Empties the program's registry root, as on a machine where it never ran.</summary>
    Public Sub FreshRegistry()
        bDebugFlag = CompiledCheck()
        SetAplRegRoot()
        Registry.CurrentUser.DeleteSubKeyTree(xRegRootStr, False)
        InitRegistry()
        IsRegisted = False
        sRegistedMail = ""
        dProcessMode = APP_SHAREWARE_NO_LIMIT
    End Sub

    ''' <summary>Records the consent that the first start gives to the terms.</summary>
    Public Sub GiveConsent()
        SetRegString2(REG_ENT_INFOAPPROVAL_DATE, "2026/12/01 10:20:30", REG_KEY_COMMON)
        SetRegDword2(REG_ENT_INFOAPPROVAL_FLAG, 1, REG_KEY_COMMON)
    End Sub

    ''' <summary>Pumps messages until done holds; False after five seconds.</summary>
    Public Function WaitFor(ByVal done As Func(Of Boolean)) As Boolean
        Dim limit As Date = Date.Now.AddSeconds(5)
        Do Until done()
            If Date.Now > limit Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>Pumps messages for the given time, as a user who waits.</summary>
    Public Sub Pump(ByVal milliseconds As Integer)
        Dim limit As Date = Date.Now.AddMilliseconds(milliseconds)
        Do While Date.Now < limit
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Scrolls a text box to its last line, as Ctrl+End does.</summary>
    Public Sub ScrollToEnd(ByVal box As TextBox)
        box.Focus()
        box.Select(box.TextLength, 0)
        box.ScrollToCaret()
    End Sub

End Module

''' <summary>
''' Answers the modal dialogs that show while it lives: each one of a type given to Answer
''' gets its step, posted to the form's own message loop; a message box is closed and its text
''' kept; any other dialog is closed. Seen lists each dialog in the order it showed.
''' </summary>
Friend NotInheritable Class DialogDriver
    Implements IDisposable

    Private WithEvents poll As New System.Windows.Forms.Timer With {.Interval = 50}
    Private ReadOnly steps As New Dictionary(Of Type, Action(Of Form))
    Private ReadOnly handled As New HashSet(Of Form)
    Public ReadOnly Seen As New List(Of String)

    Public Sub New()
        poll.Start()
    End Sub

    Public Sub Answer(Of T As Form)(ByVal [step] As Action(Of T))
        steps(GetType(T)) = Sub(f) [step](DirectCast(f, T))
    End Sub

    Private Sub poll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles poll.Tick
        handled.RemoveWhere(Function(f) Not f.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible OrElse Not f.Modal OrElse handled.Contains(f) Then Continue For
            handled.Add(f)
            Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then
                Seen.Add(CStr(text.GetValue(f)))
                f.Close()
                Continue For
            End If
            Seen.Add(f.GetType().Name)
            Dim [step] As Action(Of Form) = Nothing
            If steps.TryGetValue(f.GetType(), [step]) Then
                f.BeginInvoke([step], f)
            Else
                f.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        poll.Dispose()
    End Sub

End Class
