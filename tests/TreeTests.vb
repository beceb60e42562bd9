''' <summary>
''' Tests how MainForm's folder tree spreads a check to the nodes below it, and which buttons the
''' selection and checks enable. LoadedForm seeds a fresh report server with a small folder
''' hierarchy through the program's own proxy. It then opens MainForm past its load handler and
''' loads that server through Change Environment. The helpers render check states and enabled
''' buttons as comma-joined strings, so one assertion covers each state.
''' </summary>
Public Class TreeTests

    ' "/" holds folder A, which holds report R1 and folder B, which holds report R2.
    Private Shared Function LoadedForm() As MainForm
        ' Each call gets a new port, so no test sees another's folders.
        Dim url As String = StartServer()
        Dim rs As RS2005.ReportingService2005 = Proxy(url)
        rs.CreateFolder("A", "/", Nothing)
        rs.CreateReport("R1", "/A", False, Rdl("Main"), Nothing)
        rs.CreateFolder("B", "/A", Nothing)
        rs.CreateReport("R2", "/A/B", False, Rdl("Main"), Nothing)
        Dim form As MainForm = OpenMainForm()
        ChangeEnvironment(form, url)
        Return form
    End Function

    Private Shared Function Checked(ByVal form As MainForm) As String
        ' Unchecked nodes show as "-"; with only R1 checked this gives "R1,-,-".
        Return String.Join(",", {Node(form, "A", "R1"), Node(form, "A", "B"), Node(form, "A", "B", "R2")}.Select(Function(n) If(n.Checked, n.Text, "-")))
    End Function

    <Fact>
    Public Sub CheckingAFolderChecksItsChildrenAsChildReportsAndSubFoldersSay()
        Dim form As MainForm = LoadedForm()
        Dim folder As TreeNode = Node(form, "A")
        folder.Checked = True
        Assert.Equal("R1,B,R2", Checked(form))
        folder.Checked = False
        Assert.Equal("-,-,-", Checked(form))
        ' With child folders off, checking A reaches R1 only, so B and the R2 inside it stay
        ' unchecked.
        CType([Get](form, "cbChildFolders"), CheckBox).Checked = False
        folder.Checked = True
        Assert.Equal("R1,-,-", Checked(form))
        ' Unchecking first clears all three, so the next check starts from a clean tree.
        folder.Checked = False
        CType([Get](form, "cbChildFolders"), CheckBox).Checked = True
        CType([Get](form, "cbChildReports"), CheckBox).Checked = False
        folder.Checked = True
        ' With child reports off, B is checked but R2, a report inside B, is not.
        Assert.Equal("-,B,-", Checked(form))
        form.Close()
    End Sub

    Private Shared Function Enabled(ByVal form As MainForm) As String
        ' The order comes from this array, not from the form's layout.
        Return String.Join(",", {"btnImport", "btnCreateFolder", "btnDeleteFolder", "btnExport", "btnCsv", "btnUpdateDS", "btnDeleteReport", "btnSecurity"}.Where(Function(name) CType([Get](form, name), Control).Enabled))
    End Function

    <Fact>
    Public Sub ButtonsEnableAsTheSelectionAndTheChecksSay()
        Dim form As MainForm = LoadedForm()
        Dim tree As TreeView = CType([Get](form, "tvFolders"), TreeView)
        ' With no names, Node returns the root node.
        tree.SelectedNode = Node(form)
        Assert.Equal("btnImport,btnCreateFolder", Enabled(form))
        tree.SelectedNode = Node(form, "A")
        Assert.Equal("btnImport,btnCreateFolder,btnDeleteFolder", Enabled(form))
        tree.SelectedNode = Node(form, "A", "R1")
        ' A selected report with nothing checked enables no button.
        Assert.Equal("", Enabled(form))
        Node(form, "A", "R1").Checked = True
        Assert.Equal("btnExport,btnCsv,btnUpdateDS,btnDeleteReport,btnSecurity", Enabled(form))
        Node(form, "A", "R1").Checked = False
        CType([Get](form, "cbChildReports"), CheckBox).Checked = False
        ' With child reports off, checking folder B checks no report, and only export and security
        ' are expected to be enabled.
        Node(form, "A", "B").Checked = True
        Assert.Equal("btnExport,btnSecurity", Enabled(form))
        form.Close()
    End Sub

End Class
