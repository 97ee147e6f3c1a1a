' Drives SendReportDialog through its controls, as a user of the calling program does, and sends
' to a listener on 127.0.0.1 that stands for the report server.
Imports NorveTec.ErrorReporter

<Assembly: Apartment(Threading.ApartmentState.STA)>

<TestFixture>
Public Class SendReportDialogTests
    Private ReadOnly _version As New Version(1, 2, 3, 4)

    Private Function Open(ByVal url As String, ByVal ex As Exception, ByVal assems As Reflection.Assembly()) As SendReportDialog
        ' Array.AsReadOnly wraps the array as the read-only assembly list the constructor takes.
        Dim dialog As New SendReportDialog(url, "TestApp", ex, _version, Array.AsReadOnly(assems))
        ' Show returns at once, leaving the test thread free to find and click controls.
        dialog.Show()
        Return dialog
    End Function

    Private Function Find(ByVal dialog As Form, ByVal name As String) As Control
        ' Searches nested containers too and takes the first match; a missing name throws instead
        ' of returning Nothing.
        Return dialog.Controls.Find(name, True)(0)
    End Function

    Private Function Chained() As Exception
        ' Three levels, so the outer one is the immediate exception, "middle" the inner one and
        ' "root" the base one, as the first test checks.
        Return New InvalidOperationException("outer", New ArgumentException("middle", New IO.IOException("root")))
    End Function

    ' Clicks Send and waits until the worker has turned the overlay into its finished state.
    Private Function Send(ByVal dialog As Form) As String
        CType(Find(dialog, "ButtonSendErrorReport"), Button).PerformClick()
        ' The 15-second cap ends the wait if the worker never finishes, and the status label is
        ' returned in whatever state it reached.
        Dim deadline As Date = Now.AddSeconds(15)
        While Find(dialog, "ButtonCancel").Text <> "&Close" AndAlso Now < deadline
            ' Runs queued messages so updates the worker hands to the UI thread can reach the
            ' controls while this thread waits.
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Return Find(dialog, "LabelSendStatus").Text
    End Function

    Private Shared Function FreePort() As Integer
        ' Port 0 lets the system pick a free port; stopping the probe frees it for HttpListener,
        ' or leaves it with nothing listening for the refused-connection tests.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
    End Function

    ' Answers one request with the given reply and keeps its query.
    Private Class ReportListener
        Implements IDisposable
        ''' <summary>
        ''' Each listener gets its own port; the trailing slash is required for an HttpListener
        ''' prefix.
        ''' </summary>
        Public ReadOnly URL As String = "http://127.0.0.1:" & FreePort() & "/report/"
        ''' <summary>
        ''' Stays Nothing until a request arrives, which the close-during-send test relies on.
        ''' </summary>
        Public Query As Specialized.NameValueCollection
        Private ReadOnly _listener As New Net.HttpListener()

        Public Sub New(ByVal reply As String)
            _listener.Prefixes.Add(URL)
            _listener.Start()
            Dim worker As New Threading.Thread(
                Sub()
                    ' Closing the listener in Dispose makes a waiting GetContext throw, and the
                    ' empty Catch lets this thread end without an unhandled exception.
                    Try
                        ' Blocks for one request only; any later request gets no answer.
                        Dim context As Net.HttpListenerContext = _listener.GetContext()
                        Query = Web.HttpUtility.ParseQueryString(context.Request.Url.Query)
                        Dim body As Byte() = Text.Encoding.UTF8.GetBytes(reply)
                        context.Response.OutputStream.Write(body, 0, body.Length)
                        context.Response.Close()
                    Catch
                    End Try
                End Sub)
            ' A background thread cannot keep the test process alive while it still waits for a
            ' request.
            worker.IsBackground = True
            worker.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _listener.Close()
        End Sub
    End Class

    <Test>
    Public Sub ReportNamesTheApplicationAndListsEachSection()
        ' The report must list these two in this order, one "FullName, ImageRuntimeVersion" line
        ' each, and end with a blank line.
        Dim assems As Reflection.Assembly() = {GetType(Form).Assembly, GetType(Uri).Assembly}
        ' Nothing is sent, so this URL is never contacted.
        Using dialog = Open("http://127.0.0.1/", Chained(), assems)
            Dim report As String = Find(dialog, "TextBoxException").Text
            Assert.That(dialog.Text, [Is].EqualTo("An error has occurred in TestApp"))
            ' The message's %app% placeholder must be replaced by the application name.
            Assert.That(Find(dialog, "LabelMessage").Text, Does.Contain("TestApp").And.Not.Contain("%app%"))
            Assert.That(report, Does.StartWith("Application: TestApp 1.2.3.4" & vbNewLine))
            Assert.That(report, Does.Contain("Inner Exception: " & vbNewLine & "System.ArgumentException: middle"))
            Assert.That(report, Does.Contain("Base Exception: " & vbNewLine & "System.IO.IOException: root"))
            Assert.That(report, Does.EndWith("Assemblies: " & vbNewLine &
                assems(0).FullName & ", " & assems(0).ImageRuntimeVersion & vbNewLine &
                assems(1).FullName & ", " & assems(1).ImageRuntimeVersion & vbNewLine & vbNewLine))
        End Using
    End Sub

    <Test>
    Public Sub ReportOfASingleExceptionHasNoInnerOrBaseSectionAndNoAssemblies()
        ' An empty assembly array makes the list read "None".
        Using dialog = Open("http://127.0.0.1/", New InvalidOperationException("alone"), {})
            Dim report As String = Find(dialog, "TextBoxException").Text
            Assert.That(report, Does.Contain("Immediate Exception: " & vbNewLine & "System.InvalidOperationException: alone"))
            Assert.That(report, Does.Not.Contain("Inner Exception").And.Not.Contain("Base Exception"))
            Assert.That(report, Does.EndWith("Assemblies: " & vbNewLine & "None" & vbNewLine & vbNewLine))
        End Using
    End Sub

    <Test>
    Public Sub SendDeliversTheReportAndShowsSuccess()
        ' With the check on, a control touched from the worker thread throws.
        Control.CheckForIllegalCrossThreadCalls = True
        ' The lowercase "success" still produces the success status, and the number after the pipe
        ' does not appear in it.
        Using server As New ReportListener("success|3"), dialog = Open(server.URL, Chained(), {})
            Dim status As String = Send(dialog)
            ' Restored here so later tests run without the cross-thread check.
            Control.CheckForIllegalCrossThreadCalls = False
            Assert.That(server.Query("a"), [Is].EqualTo("TestApp"))
            Assert.That(server.Query("v"), [Is].EqualTo("1.2.3.4"))
            Assert.That(server.Query("e"), [Is].EqualTo(Find(dialog, "TextBoxException").Text))
            Assert.That(status, [Is].EqualTo("Error Report Successfully Transmitted" & vbNewLine & vbNewLine & "Thank you!"))
            Assert.That(CType(Find(dialog, "ProgressBarSending"), ProgressBar).Style, [Is].EqualTo(ProgressBarStyle.Blocks))
            Assert.That(Find(dialog, "ButtonCancel").Text, [Is].EqualTo("&Close"))
        End Using
    End Sub

    ''' <summary>
    ''' A FAILURE reply shows its own detail, an unknown status word gives code 1 and a reply with
    ''' no pipe gives code 2.
    ''' </summary>
    <TestCase("FAILURE|Bad input", "Details: Bad input")>
    <TestCase("OK|x", "Details: Communications Failure (1)")>
    <TestCase("no pipe here", "Details: Communications Failure (2)")>
    Public Sub SendShowsWhyTheServerDidNotTakeTheReport(ByVal reply As String, ByVal details As String)
        Using server As New ReportListener(reply), dialog = Open(server.URL, Chained(), {})
            Assert.That(Send(dialog), [Is].EqualTo("Failed to Send Error Report" & vbNewLine & details))
        End Using
    End Sub

    <Test>
    Public Sub SendToARefusedConnectionShowsFailureThree()
        ' Nothing listens on the freed port, so the connection is refused and the dialog reports
        ' code 3.
        Using dialog = Open("http://127.0.0.1:" & FreePort() & "/report/", Chained(), {})
            Assert.That(Send(dialog), [Is].EqualTo("Failed to Send Error Report" & vbNewLine & "Details: Communications Failure (3)"))
        End Using
    End Sub

    <Test>
    Public Sub CloseButtonClosesTheDialog()
        Dim dialog = Open("http://127.0.0.1/", Chained(), {})
        CType(Find(dialog, "ButtonClose"), Button).PerformClick()
        ' A form opened with Show is disposed when it closes.
        Assert.That(dialog.IsDisposed, [Is].True)
    End Sub

    <Test>
    Public Sub ClosingDuringASendStopsTheWorker()
        Dim unhandled As Object = Nothing
        ' An exception on the worker thread would not fail the test directly, so the handler
        ' records it for the final check.
        Dim handler As UnhandledExceptionEventHandler = Sub(sender, e) unhandled = e.ExceptionObject
        AddHandler AppDomain.CurrentDomain.UnhandledException, handler
        Try
            Using server As New ReportListener("SUCCESS|1")
                Dim dialog = Open(server.URL, Chained(), {})
                CType(Find(dialog, "ButtonSendErrorReport"), Button).PerformClick()
                ' Cancel is clicked right after Send, before the listener thread can answer.
                CType(Find(dialog, "ButtonCancel"), Button).PerformClick()
                ' 2.5 seconds gives an unstopped worker time to reach the listener, and DoEvents
                ' then processes the pending close.
                Threading.Thread.Sleep(2500)
                Application.DoEvents()
                Assert.That(dialog.IsDisposed, [Is].True)
                ' A null query means no request ever reached the listener.
                Assert.That(server.Query, [Is].Null, "the worker sent the report after the dialog closed")
                Assert.That(unhandled, [Is].Null)
            End Using
        Finally
            RemoveHandler AppDomain.CurrentDomain.UnhandledException, handler
        End Try
    End Sub

    <Test>
    Public Sub OnTopFollowsTheCheckBoxAndSendClearsIt()
        Using dialog = Open("http://127.0.0.1:" & FreePort() & "/report/", Chained(), {})
            Dim onTop = CType(Find(dialog, "CheckBoxOnTop"), CheckBox)
            ' TopMost must follow the checkbox in both directions.
            onTop.Checked = False
            Assert.That(dialog.TopMost, [Is].False)
            onTop.Checked = True
            Assert.That(dialog.TopMost, [Is].True)
            Send(dialog)
            ' After a send, TopMost must be off even though the checkbox had set it on.
            Assert.That(dialog.TopMost, [Is].False)
        End Using
    End Sub
End Class
