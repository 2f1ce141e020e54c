Imports System.Collections.Concurrent
Imports System.Threading
Imports System.Threading.Tasks

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one thread of their own (the forms' default instances belong to
''' the thread that made them), and answers the program's dialogs as a user would, through
''' xdotool on the Xvfb display.
''' </summary>
Public Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private uiThread As Thread

    ''' <summary>Runs the action on the UI thread and waits for it; its exception is thrown here.</summary>
    Public Sub Run(ByVal action As Action)
        If uiThread Is Nothing Then
            uiThread = New Thread(Sub()
                                      For Each a As Action In work.GetConsumingEnumerable()
                                          a()
                                      Next
                                  End Sub)
            uiThread.IsBackground = True
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.Start()
        End If
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        work.Add(Sub()
                     Try
                         action()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         done.Set()
                     End Try
                 End Sub)
        If Not done.Wait(60000) Then
            Dim names As String = Xdo("search --onlyvisible --name . getwindowname %@").Replace(vbLf, " | ")
            Process.Start("import", "-window root " & Path.Combine(Path.GetTempPath(), "tqd-timeout.png")).WaitForExit()
            For Each w As String In Xdo("search --onlyvisible --name .").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Xdo("key --window " & w & " Escape")
            Next
            done.Wait(10000)
            Throw New TimeoutException("The UI thread did not finish; open windows: " & names)
        End If
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Answers, one after another, the dialogs whose titles match (a regular expression): with
    ''' text (an InputBox) it types the text and presses Return, otherwise it presses the keys.
    ''' The returned task fails when a dialog doesn't show.
    ''' </summary>
    Public Function Answer(ByVal ParamArray replies() As Reply) As Task
        Return Task.Run(Sub()
                            For Each r As Reply In replies
                                Dim w As String = WaitForWindow(r.Title)
                                If r.Text IsNot Nothing Then
                                    Xdo("windowfocus " & w)
                                    Xdo("key ctrl+a BackSpace")
                                    If r.Text <> "" Then Xdo("type --delay 5 -- " & Quote(r.Text))
                                    Xdo("key Return")
                                Else
                                    Xdo("key --window " & w & " " & r.Keys)
                                End If
                                ' A key that comes before the dialog takes it is pressed again.
                                Dim t As Date = Now.AddSeconds(10)
                                Dim again As Date = Now.AddSeconds(2)
                                While Now < t AndAlso Xdo("search --onlyvisible --name " & Quote(r.Title)).Contains(w)
                                    Thread.Sleep(100)
                                    If r.Text Is Nothing AndAlso Now > again Then Xdo("key --window " & w & " " & r.Keys) : again = Now.AddSeconds(2)
                                End While
                            Next
                        End Sub)
    End Function

    ''' <summary>
    ''' From now on, presses Return on every dialog whose title matches, whenever it shows (for the
    ''' dialogs a timer of the program may raise at any time).
    ''' </summary>
    Public Sub Dismiss(ByVal title As String)
        Dim t As New Thread(Sub()
                                While True
                                    For Each w As String In Xdo("search --onlyvisible --name " & Quote(title)).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                                        Thread.Sleep(300)
                                        Xdo("key --window " & w & " Return")
                                    Next
                                    Thread.Sleep(250)
                                End While
                            End Sub)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Function WaitForWindow(ByVal title As String) As String
        Dim t As Date = Now.AddSeconds(30)
        While Now < t
            Dim found As String = Xdo("search --onlyvisible --name " & Quote(title)).Trim()
            If found <> "" Then
                Thread.Sleep(300)
                Return found.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)(0)
            End If
            Thread.Sleep(100)
        End While
        Throw New TimeoutException("No dialog titled " & title & " appeared.")
    End Function

    Private Function Quote(ByVal s As String) As String
        Return "'" & s.Replace("'", "'\''") & "'"
    End Function

    Private Function Xdo(ByVal args As String) As String
        Dim p As New Process()
        p.StartInfo = New ProcessStartInfo("/bin/sh", "-c " & Quote("xdotool " & args))
        p.StartInfo.UseShellExecute = False
        p.StartInfo.RedirectStandardOutput = True
        p.StartInfo.RedirectStandardError = True
        p.Start()
        Dim out As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return out
    End Function
End Module

''' <summary>One dialog to answer: its title, and the keys to press or the text to type.</summary>
Public Class Reply
    Public Title As String
    Public Keys As String
    Public Text As String

    Public Sub New(ByVal title As String, Optional ByVal keys As String = "Return", Optional ByVal text As String = Nothing)
        Me.Title = title
        Me.Keys = keys
        Me.Text = text
    End Sub
End Class
