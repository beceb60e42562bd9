''' <summary>
''' Tests choosing a report server. The cases cover loading the server's folders into the main
''' form's tree, the dialog's list of recent URLs and its return at the next start, an unreachable
''' server, and the offer to turn a channel address into a report-server address. Tests either drive
''' ChangeEnvironmentForm through MainForm's button with queued answers or set its URL property
''' directly. The unreachable-server test holds a raw TCP connection open on a background thread
''' while it watches for a new loading dialog.
''' </summary>
Public Class EnvironmentTests

    <Fact>
    Public Sub ChangeEnvironmentShowsTheServersFoldersAndReports()
        Dim url As String = StartServer()
        Dim rs As RS2005.ReportingService2005 = Proxy(url)
        rs.CreateFolder("Sales", "/", Nothing)
        rs.CreateFolder("Europe", "/Sales", Nothing)
        rs.CreateReport("Monthly", "/Sales/Europe", False, Rdl("Main"), Nothing)
        rs.CreateReport("Summary", "/", False, Rdl("Main"), Nothing)
        Dim form As MainForm = OpenMainForm()
        ChangeEnvironment(form, url)
        Assert.Equal(url, Text(form, "txtURL"))
        ' Summary is expected before Sales, although it sorts after it and was created later.
        Assert.Equal({"Summary", "Sales"}, Node(form).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        Assert.Equal({"Monthly"}, Node(form, "Sales", "Europe").Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        form.Close()
    End Sub

    <Fact>
    Public Sub ChangeEnvironmentOffersTheLoadedUrlAgainWithOkEnabled()
        Dim url As String = StartServer()
        Dim form As MainForm = OpenMainForm()
        ' The URL offered at the start, as MainForm offers the last one used.
        CType([Get](form, "m_ChangeEnvironmentForm"), ChangeEnvironmentForm).URL = url
        ' Each round adds a folder and reopens the dialog; the URL must be offered again with OK
        ' enabled, and the tree must show the new folder.
        For Each folder As String In {"First", "Second"}
            Proxy(url).CreateFolder(folder, "/", Nothing)
            Dim shownUrl As String = Nothing
            Dim okEnabled As Boolean = False
            Answer("ChangeEnvironmentForm", Sub(dialog)
                                                shownUrl = Text(dialog, "cbURL")
                                                okEnabled = CType([Get](dialog, "btnOK"), Control).Enabled
                                                ' With OK disabled, cancelling keeps the modal
                                                ' dialog from hanging the test, and the assertion
                                                ' below then fails.
                                                If okEnabled Then Click(dialog, "btnOK") Else dialog.DialogResult = DialogResult.Cancel
                                            End Sub)
            Click(form, "btnChangeEnv")
            AssertAllAnswered()
            Assert.Equal(url, shownUrl)
            Assert.True(okEnabled)
            Assert.Contains(folder, Node(form).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        Next
        form.Close()
    End Sub

    <Fact>
    Public Sub UnreachableServerGivesErrorLoadingEnvironment()
        ' A server that takes the call and drops it after a while; meanwhile the loading dialog is up.
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim loadingShown As Boolean = False
        ' Loading dialogs that are already open are recorded so that only a new one counts.
        Dim earlier As List(Of LoadingEnvironmentDialog) = Application.OpenForms.OfType(Of LoadingEnvironmentDialog)().ToList()
        Dim holder As New Threading.Thread(Sub()
                                               Using client As Net.Sockets.TcpClient = listener.AcceptTcpClient()
                                                   ' 40 waits of 50 ms hold the connection for about
                                                   ' two seconds before it is dropped.
                                                   For wait As Integer = 1 To 40
                                                       Threading.Thread.Sleep(50)
                                                       loadingShown = loadingShown OrElse Application.OpenForms.OfType(Of LoadingEnvironmentDialog)().Any(Function(f) f.Visible AndAlso Not earlier.Contains(f))
                                                   Next
                                                   ' Resetting the flag here ends the checked window
                                                   ' just before the client is disposed and the call
                                                   ' drops.
                                                   Control.CheckForIllegalCrossThreadCalls = False
                                               End Using
                                               listener.Stop()
                                           End Sub)
        holder.Start()
        Dim form As MainForm = OpenMainForm()
        Dim seen As New List(Of String)
        ' Port 0 let the system choose a free port, read back from LocalEndpoint.
        AnswerEnvironment("http://localhost:" & CType(listener.LocalEndpoint, Net.IPEndPoint).Port & "/ReportServer")
        AnswerMessage(DialogResult.OK, seen)
        ' From the start of the load until the server drops the call, as under a debugger, a control's
        ' handle used from another thread than its own fails.
        AddHandler CType([Get](form, "txtURL"), Control).TextChanged, Sub(box, args) Control.CheckForIllegalCrossThreadCalls = True
        Try
            Click(form, "btnChangeEnv")
        Finally
            ' Restored in Finally so this shared static flag stays off for other tests, even if
            ' the click throws.
            Control.CheckForIllegalCrossThreadCalls = False
        End Try
        AssertAllAnswered()
        holder.Join()
        Assert.True(loadingShown)
        ' The first part of the captured message must read "Error loading environment" and the
        ' third must not be empty.
        Dim parts As String() = seen.Single().Split("|"c)
        Assert.Equal("Error loading environment", parts(0))
        Assert.NotEqual("", parts(2))
        ' A failed load must leave the folder tree empty.
        Assert.Equal(0, CType([Get](form, "tvFolders"), TreeView).Nodes.Count)
        form.Close()
    End Sub

    Private Shared Function Urls(ByVal dialog As ChangeEnvironmentForm) As String()
        ' URLs holds combo items; their Text values give the list in display order.
        Return dialog.URLs.Cast(Of Janus.Windows.EditControls.UIComboBoxItem)().Select(Function(item) item.Text).ToArray()
    End Function

    <Fact>
    Public Sub UrlListKeepsTheTenMostRecentAndComesBackAtTheNextStart()
        Dim form As MainForm = OpenMainForm()
        Dim dialog As ChangeEnvironmentForm = CType([Get](form, "m_ChangeEnvironmentForm"), ChangeEnvironmentForm)
        ' Twelve URLs exceed the ten that are kept. After them the list is 12 down to 3; setting
        ' server5 again moves it to the front without a duplicate, so server3 stays.
        For i As Integer = 1 To 12
            dialog.URL = "http://server" & i & "/ReportServer"
        Next
        dialog.URL = "http://server5/ReportServer"
        Dim expected As String() = {5, 12, 11, 10, 9, 8, 7, 6, 4, 3}.Select(Function(i) "http://server" & i & "/ReportServer").ToArray()
        Assert.Equal(expected, Urls(dialog))
        form.Close()
        ' A new MainForm must show the same list, so it outlives the first form.
        Dim again As MainForm = OpenMainForm()
        Assert.Equal(expected, Urls(CType([Get](again, "m_ChangeEnvironmentForm"), ChangeEnvironmentForm)))
        again.Close()
    End Sub

    <Fact>
    Public Sub ChannelUrlIsOfferedItsReportServerUrl()
        Dim okWhileEmpty As Boolean = True
        For Each answerGiven As DialogResult In {DialogResult.Yes, DialogResult.No}
            Dim dialog As New ChangeEnvironmentForm
            Dim seen As New List(Of String)
            Answer("ChangeEnvironmentForm", Sub(shown)
                                                Dim box As Control = CType([Get](shown, "cbURL"), Control)
                                                ' Typing and then clearing makes the dialog evaluate
                                                ' an empty box, not just its starting state.
                                                box.Text = "x"
                                                box.Text = ""
                                                okWhileEmpty = CType([Get](shown, "btnOK"), Control).Enabled
                                                box.Text = "http://host/RSChannel"
                                                Click(shown, "btnOK")
                                            End Sub)
            AnswerMessage(answerGiven, seen)
            Assert.Equal(DialogResult.OK, dialog.ShowDialog())
            AssertAllAnswered()
            ' The message must offer the address with RSChannel replaced by ReportServer.
            Assert.Contains("http://host/ReportServer", seen.Single())
            ' Yes takes the offered address and No keeps the typed one; either way the dialog ends
            ' with OK.
            Assert.Equal(If(answerGiven = DialogResult.Yes, "http://host/ReportServer", "http://host/RSChannel"), dialog.URL)
            Assert.False(okWhileEmpty)
        Next
    End Sub

End Class
