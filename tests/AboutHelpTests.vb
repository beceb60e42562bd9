''' <summary>
''' Drives the main form's About, Help and report-site buttons and checks what each one shows or
''' hands on. Each test opens a fresh MainForm and queues answers for the dialogs or messages it
''' expects before clicking. It then checks with AssertAllAnswered that every queued answer was
''' used, and closes the form. The report-site test also starts a local server and points the form
''' at it.
''' </summary>
Public Class AboutHelpTests

    <Fact>
    Public Sub AboutShowsTheTitleAndVersionAndCloses()
        Dim form As MainForm = OpenMainForm()
        Dim shown As String = ""
        Dim dialog As System.Windows.Forms.Form = Nothing
        Answer("AboutDialog", Sub(about)
                                  dialog = about
                                  shown = Text(about, "lblTitle") & "|" & Text(about, "lblVersion")
                                  Click(about, "btnOK")
                              End Sub)
        Click(form, "btnAbout")
        AssertAllAnswered()
        Assert.Matches("^.+\|Version \d+\.\d+\.\d+\.\d+$", shown)
        Assert.False(dialog.Visible)
        form.Close()
    End Sub

    <Fact>
    Public Sub HelpAndF1HandHelpBesideTheProgramToTheOpener()
        Dim form As MainForm = OpenMainForm()
        Dim seen As New List(Of String)
        ' Debian's Mono hands no file to the desktop's opener, so Help ends in its error message,
        ' which names the file it handed on.
        AnswerMessage(DialogResult.OK, seen)
        ' Two answers, because the button and the menu item each raise one message.
        AnswerMessage(DialogResult.OK, seen)
        Click(form, "btnHelp")
        CType([Get](form, "ToolStripMenuItem1"), ToolStripMenuItem).PerformClick()
        AssertAllAnswered()
        For Each message As String In seen
            ' Splitting on both brackets leaves the parenthesised part second, e.g. "a
            ' (/x/Help.html) b" gives "/x/Help.html".
            Dim helpFile As String = message.Split("("c, ")"c)(1)
            Assert.StartsWith("Error opening help|", message)
            Assert.Equal("Help.html", Path.GetFileName(helpFile))
        Next
        Assert.Equal(2, seen.Count)
        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(New Uri(GetType(MainForm).Assembly.CodeBase).LocalPath), "Help.html")))
        form.Close()
    End Sub

    <Fact>
    Public Sub UrlButtonHandsTheReportsSiteOn()
        Dim url As String = StartServer()
        Dim form As MainForm = OpenMainForm()
        ChangeEnvironment(form, url)
        ' Mono first runs what it is handed as a path below the working directory; a recorder
        ' placed there shows the address that the button hands on.
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
        ' The recorder sits where the address lands when read as a relative path: port 8080 gives
        ' folder/HTTP:/LOCALHOST:8080/Reports, and the doubled slash adds no directory.
        Dim recorder As String = Path.Combine(folder, "HTTP:", "LOCALHOST:" & New Uri(url).Port, "Reports")
        Dim record As String = Path.Combine(folder, "opened")
        Directory.CreateDirectory(Path.GetDirectoryName(recorder))
        ' The script only creates the record file, so that file existing proves the script was
        ' run.
        File.WriteAllText(recorder, "#!/bin/sh" & vbLf & "touch '" & record & "'" & vbLf)
        Diagnostics.Process.Start("chmod", "+x '" & recorder & "'").WaitForExit()
        Dim previous As String = Environment.CurrentDirectory
        ' The directory is changed only around the call and restored in Finally, even if the call
        ' throws.
        Environment.CurrentDirectory = folder
        Try
            [Call](form, "txtURL_ButtonClick", form, EventArgs.Empty)
        Finally
            Environment.CurrentDirectory = previous
        End Try
        ' The launch is not awaited, so the test polls up to 50 times at 100 ms, about five
        ' seconds.
        Dim waited As Integer = 0
        While Not File.Exists(record) AndAlso waited < 50
            Threading.Thread.Sleep(100)
            waited += 1
        End While
        Assert.True(File.Exists(record))
        form.Close()
    End Sub

End Class
