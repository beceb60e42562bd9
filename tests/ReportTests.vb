Imports Ionic.Zip

Public Class ReportTests

    ''' <summary>
    ''' xUnit creates a new instance for each test, so each test gets its own temporary folder.
    ''' </summary>
    Private ReadOnly m_Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "catalog-tool-" & Guid.NewGuid().ToString("N"))).FullName

    ' Sales holds Monthly and Yearly, Stock holds Levels.
    Private Shared Function SalesAndStock() As SortedDictionary(Of String, Byte())
        ' Keys are archive paths with forward slashes; sorted keys let this dictionary be compared
        ' entry by entry with the exported one.
        Return New SortedDictionary(Of String, Byte()) From {{"Sales/Monthly.rdl", Rdl("Monthly")}, {"Sales/Yearly.rdl", Rdl("Yearly")}, {"Stock/Levels.rdl", Rdl("Levels")}}
    End Function

    Private Function LoadedForm(ByRef url As String) As MainForm
        url = StartServer()
        Dim rs As RS2005.ReportingService2005 = Proxy(url)
        For Each report As KeyValuePair(Of String, Byte()) In SalesAndStock()
            ' The folder is the key's first segment, e.g. "Sales/Monthly.rdl" gives "/Sales"; it
            ' is created only while the server reports it as Unknown.
            Dim folder As String = "/" & report.Key.Split("/"c)(0)
            If rs.GetItemType(folder) = RS2005.ItemTypeEnum.Unknown Then
                rs.CreateFolder(folder.Substring(1), "/", Nothing)
            End If
            ' The report name drops the extension, so "Sales/Monthly.rdl" becomes Monthly.
            rs.CreateReport(Path.GetFileNameWithoutExtension(report.Key), folder, False, report.Value, Nothing)
        Next
        Dim form As MainForm = OpenMainForm()
        ChangeEnvironment(form, url)
        Return form
    End Function

    <Fact>
    Public Sub ImportedZipAndReportExportBackToTheSameDefinitions()
        Dim url As String = StartServer()
        Dim zipName As String = Path.Combine(m_Folder, "in.zip")
        Using zip As New ZipFile()
            ' Directory entries are added explicitly, matching the directory entries the export is
            ' expected to write.
            zip.AddDirectoryByName("Sales")
            zip.AddDirectoryByName("Stock")
            For Each report As KeyValuePair(Of String, Byte()) In SalesAndStock()
                zip.AddEntry(report.Key, report.Value)
            Next
            zip.Save(zipName)
        End Using
        Dim rdlName As String = Path.Combine(m_Folder, "Single.rdl")
        File.WriteAllBytes(rdlName, Rdl("Single"))
        Dim form As MainForm = OpenMainForm()
        ChangeEnvironment(form, url)
        ' The root is selected so the zip's folders are created at the top level.
        CType([Get](form, "tvFolders"), TreeView).SelectedNode = Node(form)
        AnswerFile(zipName)
        AnswerMessage(DialogResult.OK)
        Click(form, "btnImport")
        ' Single goes into Stock, which the zip import just created, and must keep its bytes
        ' exactly.
        CType([Get](form, "tvFolders"), TreeView).SelectedNode = Node(form, "Stock")
        AnswerFile(rdlName)
        AnswerMessage(DialogResult.OK)
        Click(form, "btnImport")
        AssertAllAnswered()
        Assert.Equal(Rdl("Single"), Proxy(url).GetReportDefinition("/Stock/Single"))

        Node(form, "Sales").Checked = True
        Node(form, "Stock").Checked = True
        ' Single is unchecked after its folder so the export holds just the three reports of the
        ' imported zip.
        Node(form, "Stock", "Single").Checked = False
        Dim outName As String = Path.Combine(m_Folder, "out.zip")
        ' The second export goes to the file that the first one wrote, and replaces it.
        For Each attempt As Integer In {1, 2}
            Dim seen As New List(Of String)
            AnswerFile(outName)
            If attempt = 2 Then
                ' The file dialog first asks whether to replace the file.
                Answer("MessageBoxForm", Sub(prompt) prompt.DialogResult = DialogResult.Yes)
            End If
            AnswerMessage(DialogResult.OK, seen)
            Click(form, "btnExport")
            AssertAllAnswered()
            Assert.StartsWith("Export Completed|", seen.Single())
            Using exported As ZipFile = ZipFile.Read(outName)
                ' Directory entries are sorted before comparing, since their order in the archive
                ' is not asserted.
                Assert.Equal({"Sales/", "Stock/"}, exported.Entries.Where(Function(e) e.IsDirectory).Select(Function(e) e.FileName).OrderBy(Function(name) name))
                Dim reports As New SortedDictionary(Of String, Byte())
                For Each entry As ZipEntry In exported.Entries.Where(Function(e) Not e.IsDirectory)
                    ' Each file entry is extracted into memory and compared byte for byte with
                    ' what was imported.
                    Dim content As New MemoryStream()
                    entry.Extract(content)
                    reports.Add(entry.FileName, content.ToArray())
                Next
                Assert.Equal(SalesAndStock(), reports)
            End Using
        Next
        form.Close()
    End Sub

    <Fact>
    Public Sub NewFolderIsCreatedInTheSelectedFolder()
        Dim url As String = Nothing
        Dim form As MainForm = LoadedForm(url)
        ' The selected node decides where the new folder is created.
        CType([Get](form, "tvFolders"), TreeView).SelectedNode = Node(form, "Sales")
        Answer("CreateFolderForm", Sub(dialog)
                                       CType([Get](dialog, "txtFolderName"), Control).Text = "Archive"
                                       Click(dialog, "btnOK")
                                   End Sub)
        Click(form, "btnCreateFolder")
        AssertAllAnswered()
        Assert.Equal(RS2005.ItemTypeEnum.Folder, Proxy(url).GetItemType("/Sales/Archive"))
        ' The new node's Tag must be the server's CatalogItem with the full path.
        Assert.Equal("/Sales/Archive", CType(Node(form, "Sales", "Archive").Tag, RS2005.CatalogItem).Path)
        form.Close()
    End Sub

    <Fact>
    Public Sub SelectedFolderIsDeletedAfterYes()
        Dim url As String = Nothing
        Dim form As MainForm = LoadedForm(url)
        CType([Get](form, "tvFolders"), TreeView).SelectedNode = Node(form, "Stock")
        AnswerMessage(DialogResult.No)
        ' Answered No, the folder must remain; the second click is answered Yes.
        Click(form, "btnDeleteFolder")
        Assert.Equal(RS2005.ItemTypeEnum.Folder, Proxy(url).GetItemType("/Stock"))
        AnswerMessage(DialogResult.Yes)
        Click(form, "btnDeleteFolder")
        AssertAllAnswered()
        Assert.Equal(RS2005.ItemTypeEnum.Unknown, Proxy(url).GetItemType("/Stock"))
        ' Deleting the folder also removes its report, and the tree drops the node.
        Assert.Equal(RS2005.ItemTypeEnum.Unknown, Proxy(url).GetItemType("/Stock/Levels"))
        Assert.Equal({"Sales"}, Node(form).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        form.Close()
    End Sub

    <Fact>
    Public Sub CheckedReportsAreDeletedAfterYes()
        Dim url As String = Nothing
        Dim form As MainForm = LoadedForm(url)
        ' The checked reports lie in different folders, so the deletion must cover both while
        ' unchecked Yearly stays.
        Node(form, "Sales", "Monthly").Checked = True
        Node(form, "Stock", "Levels").Checked = True
        AnswerMessage(DialogResult.No)
        Click(form, "btnDeleteReport")
        Assert.Equal(RS2005.ItemTypeEnum.Report, Proxy(url).GetItemType("/Sales/Monthly"))
        AnswerMessage(DialogResult.Yes)
        Click(form, "btnDeleteReport")
        AssertAllAnswered()
        Assert.Equal(RS2005.ItemTypeEnum.Unknown, Proxy(url).GetItemType("/Sales/Monthly"))
        Assert.Equal(RS2005.ItemTypeEnum.Unknown, Proxy(url).GetItemType("/Stock/Levels"))
        Assert.Equal(RS2005.ItemTypeEnum.Report, Proxy(url).GetItemType("/Sales/Yearly"))
        Assert.Equal({"Yearly"}, Node(form, "Sales").Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        form.Close()
    End Sub

    <Fact>
    Public Sub CsvListsTheCheckedReportsDataSourcesUnderTheirColumns()
        Dim url As String = Nothing
        Dim form As MainForm = LoadedForm(url)
        ' A description with a comma and quotes, which the CSV has to quote.
        Dim description As String = "North, ""South"""
        Proxy(url).CreateReport("Quarterly", "/Sales", False, Rdl("Quarterly"), {New RS2005.Property With {.Name = "Description", .Value = description}})
        ' Loaded again so the tree includes Quarterly, which was created after the first load.
        ChangeEnvironment(form, url)
        Node(form, "Sales").Checked = True
        Dim csvName As String = Path.Combine(m_Folder, "sources.csv")
        AnswerFile(csvName)
        AnswerMessage(DialogResult.OK)
        Click(form, "btnCsv")
        AssertAllAnswered()
        Dim rows As New List(Of String())
        ' TextFieldParser removes the quoting, so the description must come back exactly, with its
        ' comma and quotes.
        Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(csvName)
            parser.SetDelimiters(",")
            While Not parser.EndOfData
                rows.Add(parser.ReadFields())
            End While
        End Using
        Dim header As String() = rows(0)
        ' A header row and three data rows: Monthly, Yearly and Quarterly.
        Assert.Equal(4, rows.Count)
        For Each row As String() In rows.Skip(1)
            Assert.Equal(header.Length, row.Length)
            ' Columns are found by header name, so their order is free; Path is the folder with a
            ' trailing slash.
            Assert.Equal("/Sales/", row(Array.IndexOf(header, "Path")))
            ' The connection string must end in the row's Name value, e.g. "Initial
            ' Catalog=Monthly" for a Name of Monthly.
            Assert.Equal("Data Source=db;Initial Catalog=" & row(Array.IndexOf(header, "Name")), row(Array.IndexOf(header, "Connection")))
        Next
        Assert.Equal(description, rows.Single(Function(row) row(0) = "Quarterly")(Array.IndexOf(header, "Description")))
        form.Close()
    End Sub

End Class
