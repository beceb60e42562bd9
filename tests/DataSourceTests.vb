''' <summary>
''' Tests the dialogs that point reports at data sources and create new shared data sources, against
''' a local report server. LoadedForm fills the server, opens a MainForm on it and checks the Sales
''' folder. Sources then reads each report's data source straight from the server for the
''' assertions. Each test queues its dialog and message answers before clicking btnUpdateDS and then
''' checks that all of them were used. DataSourceNode finds a node in the dialog's tree by following
''' node texts level by level.
''' </summary>
Public Class DataSourceTests

    ' Shared holds the data source DS; Sales holds Monthly and Yearly.
    Private Shared Function LoadedForm(ByRef url As String) As MainForm
        ' The URL is returned ByRef so the test can query the same server afterwards.
        url = StartServer()
        Dim rs As RS2005.ReportingService2005 = Proxy(url)
        rs.CreateFolder("Shared", "/", Nothing)
        rs.CreateDataSource("DS", "/Shared", False, New RS2005.DataSourceDefinition With {.ConnectString = "Data Source=shared", .Extension = "SQL"}, Nothing)
        rs.CreateFolder("Sales", "/", Nothing)
        rs.CreateReport("Monthly", "/Sales", False, Rdl("Main"), Nothing)
        ' Yearly refers to /Shared/Missing, which doesn't exist, so the server reports an invalid
        ' reference for it until a test sets one.
        rs.CreateReport("Yearly", "/Sales", False, Rdl("Main", "/Shared/Missing"), Nothing)
        Dim form As MainForm = OpenMainForm()
        ChangeEnvironment(form, url)
        Node(form, "Sales").Checked = True
        Return form
    End Function

    Private Shared Function Sources(ByVal url As String) As RS2005.DataSourceDefinitionOrReference()
        ' Single throws unless a report has exactly one data source; index 0 is Monthly and index
        ' 1 is Yearly.
        Return {"/Sales/Monthly", "/Sales/Yearly"}.Select(Function(report) Proxy(url).GetItemDataSources(report).Single().Item).ToArray()
    End Function

    Private Shared Function DataSourceNode(ByVal dialog As System.Windows.Forms.Form, ByVal ParamArray names As String()) As TreeNode
        Dim nodes As TreeNodeCollection = CType([Get](dialog, "tvDataSources"), TreeView).Nodes
        Dim found As TreeNode = Nothing
        For Each name As String In names
            ' Each name must match exactly one node at its level, so ("Shared", "DS") finds DS
            ' under Shared; a missing or repeated name throws.
            found = nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = name)
            nodes = found.Nodes
        Next
        Return found
    End Function

    <Fact>
    Public Sub SharedDataSourceIsSetAsAReferenceAfterYes()
        Dim url As String = Nothing
        Dim form As MainForm = LoadedForm(url)
        Assert.IsType(Of RS2005.InvalidDataSourceReference)(Sources(url)(1))
        Dim okBeforeChoice As Boolean = True
        Dim openAfterNo As Boolean = False
        Answer("UpdateDataSourceForm", Sub(dialog)
                                           ' OK must be disabled while no data source is chosen.
                                           okBeforeChoice = CType([Get](dialog, "btnOK"), Control).Enabled
                                           CType([Get](dialog, "tvDataSources"), TreeView).SelectedNode = DataSourceNode(dialog, "Shared", "DS")
                                           Click(dialog, "btnOK")
                                           ' After the first OK is answered No, the dialog must
                                           ' still be open for a second try.
                                           openAfterNo = dialog.Visible
                                           Click(dialog, "btnOK")
                                       End Sub)
        ' Answers are used in order: No to the first confirmation, Yes to the second, then OK to
        ' the closing message.
        AnswerMessage(DialogResult.No)
        AnswerMessage(DialogResult.Yes)
        AnswerMessage(DialogResult.OK)
        Click(form, "btnUpdateDS")
        AssertAllAnswered()
        Assert.False(okBeforeChoice)
        Assert.True(openAfterNo)
        For Each source As RS2005.DataSourceDefinitionOrReference In Sources(url)
            Assert.Equal("/Shared/DS", Assert.IsType(Of RS2005.DataSourceReference)(source).Reference)
        Next
        form.Close()
    End Sub

    <Fact>
    Public Sub CustomConnectionIsSetAsAnIntegratedSqlDefinition()
        Dim url As String = Nothing
        Dim form As MainForm = LoadedForm(url)
        Answer("UpdateDataSourceForm", Sub(dialog)
                                           ' The custom option replaces the shared reference with
                                           ' a connection string typed into the dialog.
                                           CType([Get](dialog, "rbCustom"), RadioButton).Checked = True
                                           CType([Get](dialog, "txtDataSource"), Control).Text = "Data Source=custom"
                                           Click(dialog, "btnOK")
                                       End Sub)
        AnswerMessage(DialogResult.Yes)
        AnswerMessage(DialogResult.OK)
        Click(form, "btnUpdateDS")
        AssertAllAnswered()
        For Each source As RS2005.DataSourceDefinitionOrReference In Sources(url)
            Dim definition As RS2005.DataSourceDefinition = Assert.IsType(Of RS2005.DataSourceDefinition)(source)
            Assert.Equal("Data Source=custom", definition.ConnectString)
            ' Integrated credentials and the SQL extension are expected, although the dialog was
            ' given only the connection string.
            Assert.Equal(RS2005.CredentialRetrievalEnum.Integrated, definition.CredentialRetrieval)
            Assert.Equal("SQL", definition.Extension)
        Next
        form.Close()
    End Sub

    <Fact>
    Public Sub NewDatasourceIsCreatedInTheSelectedFolder()
        Dim url As String = Nothing
        Dim form As MainForm = LoadedForm(url)
        Dim shown As String = ""
        Dim seen As New List(Of String)
        Answer("UpdateDataSourceForm", Sub(dialog)
                                           CType([Get](dialog, "tvDataSources"), TreeView).SelectedNode = DataSourceNode(dialog, "Shared")
                                           ' Each click takes the next queued NewDatasourceForm
                                           ' answer: Fresh first, then DS.
                                           Click(dialog, "btnNewDatasource")
                                           ' Read between the two creations: Shared must now list
                                           ' Fresh after DS.
                                           shown = String.Join(",", DataSourceNode(dialog, "Shared").Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                                           ' A name already in the folder: the server refuses it.
                                           Click(dialog, "btnNewDatasource")
                                           Click(dialog, "btnCancel")
                                       End Sub)
        For Each name As String In {"Fresh", "DS"}
            Answer("NewDatasourceForm", Sub(dialog)
                                            CType([Get](dialog, "txtName"), Control).Text = name
                                            CType([Get](dialog, "txtConnectionString"), Control).Text = "Data Source=fresh"
                                            CType([Get](dialog, "txtDescription"), Control).Text = "Made by a test"
                                            Click(dialog, "btnOK")
                                        End Sub)
        Next
        ' Only the refused DS creation is expected to raise a message, which seen captures.
        AnswerMessage(DialogResult.OK, seen)
        Click(form, "btnUpdateDS")
        AssertAllAnswered()
        Assert.Equal("DS,Fresh", shown)
        Assert.StartsWith("Create Data Source Failed|", seen.Single())
        ' Fresh must exist on the server as a data source that carries the typed description.
        Dim fresh As RS2005.CatalogItem = Proxy(url).ListChildren("/Shared", False).Single(Function(item) item.Name = "Fresh")
        Assert.Equal(RS2005.ItemTypeEnum.DataSource, fresh.Type)
        Assert.Equal("Made by a test", fresh.Description)
        form.Close()
    End Sub

End Class
