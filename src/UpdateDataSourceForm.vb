' Lets the user pick a data source, either a shared one chosen from a tree of the report server
' catalog or a custom connection string. The constructor fills the tree from the server's root.
' The radio button, selection and text events re-run the enable rules for the tree, the
' new-data-source button and OK. Once OK is confirmed, DataSourceDefinitionOrReference turns the
' choice into a reference or a definition. Creating a shared data source reloads only the selected
' folder's subtree.
Imports System.Windows.Forms

Public Class UpdateDataSourceForm
    Private rs As RS2005.ReportingService2005
    ' The node last selected. Mono clears the tree's SelectedNode when it destroys the closed
    ' dialog's handles, so DataSourceDefinitionOrReference reads this one.
    Private selectedNode As TreeNode
    ''' <summary>
    ''' The whole catalog is loaded here, with one ListChildren call per folder, before the form is
    ''' shown.
    ''' </summary>
    Public Sub New(ByVal rs As RS2005.ReportingService2005)
        Me.InitializeComponent()
        Me.rs = rs

        LoadReportCatalog("/", Me.tvDataSources.Nodes)

    End Sub

    Private Sub EvaluateDataSourcesAvailability()
        Me.tvDataSources.Enabled = Me.rbShared.Checked
        ' New data sources are created in the selected folder, so this button needs shared mode
        ' and a selected folder node.
        Me.btnNewDatasource.Enabled = (Me.rbShared.Checked AndAlso _
            Me.tvDataSources.SelectedNode IsNot Nothing AndAlso Me.tvDataSources.SelectedNode.Tag IsNot Nothing AndAlso _
            CType(Me.tvDataSources.SelectedNode.Tag, RS2005.CatalogItem).Type = RS2005.ItemTypeEnum.Folder)
        Me.txtDataSource.Enabled = Me.rbCustom.Checked
        EvaluateOkButtonAvailability()
    End Sub

    ''' <summary>
    ''' Builds the tree from the server, one level per call, recursing into each folder. Items that
    ''' are neither folders nor data sources, such as reports, are skipped. Folders are appended,
    ''' while data sources are inserted at childIndex, so they come before the folders in listing
    ''' order. For example, the listing [F1, D1, D2] gives F1, then D1 at 0 giving [D1, F1], then D2
    ''' at 1 giving [D1, D2, F1].
    ''' </summary>
    Private Sub LoadReportCatalog(ByVal currentPath As String, ByVal tnc As TreeNodeCollection)
        Dim childIndex As Integer = 0
        For Each catalogItem As RS2005.CatalogItem In Me.rs.ListChildren(currentPath, False)
            Select Case catalogItem.Type
                Case RS2005.ItemTypeEnum.Folder
                    Dim tn As New TreeNode(catalogItem.Name)
                    tn.Tag = catalogItem
                    tnc.Add(tn)
                    LoadReportCatalog(catalogItem.Path, tn.Nodes)
                Case RS2005.ItemTypeEnum.DataSource
                    Dim tn As New TreeNode(catalogItem.Name)
                    tn.Tag = catalogItem
                    tn.NodeFont = New Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 8.0!, System.Drawing.FontStyle.Regular)
                    ' Image 2 marks data source nodes. Other nodes keep the tree's default image.
                    tn.ImageIndex = 2
                    tn.SelectedImageIndex = 2
                    tnc.Insert(childIndex, tn)
                    childIndex += 1
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Prunes folder nodes that have no children, depth first. A folder holding only empty folders
    ''' loses them first and is then pruned too. Every node's Tag must be a CatalogItem, as
    ''' LoadReportCatalog sets.
    ''' </summary>
    Private Sub RemovePathNodes(ByVal tnc As TreeNodeCollection)
        Dim pathNodes As New List(Of TreeNode)
        For Each child As TreeNode In tnc
            RemovePathNodes(child.Nodes)
            If CType(child.Tag, RS2005.CatalogItem).Type = RS2005.ItemTypeEnum.Folder AndAlso child.Nodes.Count = 0 Then
                pathNodes.Add(child)
            End If
        Next
        ' Nodes are removed only after the loop, because removing them while enumerating tnc would
        ' break the For Each.
        For Each pathNode In pathNodes
            tnc.Remove(pathNode)
        Next
    End Sub

    ''' <summary>
    ''' In shared mode OK needs a selected data source node. In custom mode it needs non-empty text.
    ''' </summary>
    Private Sub EvaluateOkButtonAvailability()
        If Me.rbShared.Checked Then
            If Me.tvDataSources.SelectedNode IsNot Nothing AndAlso Me.tvDataSources.SelectedNode.Tag IsNot Nothing Then
                Me.btnOK.Enabled = (CType(Me.tvDataSources.SelectedNode.Tag, RS2005.CatalogItem).Type = RS2005.ItemTypeEnum.DataSource)
            Else
                Me.btnOK.Enabled = False
            End If
        Else
            Me.btnOK.Enabled = (Me.txtDataSource.Text <> "")
        End If
    End Sub

    Public ReadOnly Property DataSourceDefinitionOrReference() As Object
        Get
            If Me.rbShared.Checked Then
                Dim dsr As New RS2005.DataSourceReference
                ' OK can only be enabled in shared mode once a data source node has been selected,
                ' so selectedNode is set by this point.
                dsr.Reference = CType(Me.selectedNode.Tag, RS2005.CatalogItem).Path
                Return dsr
            End If
            ' In custom mode the text is used as the connection string, with integrated
            ' credentials and the SQL extension.
            Dim dsd As New RS2005.DataSourceDefinition
            dsd.ConnectString = Me.txtDataSource.Text
            dsd.CredentialRetrieval = RS2005.CredentialRetrievalEnum.Integrated
            dsd.Extension = "SQL"
            Return dsd
        End Get
    End Property


    Private Sub rbShared_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbShared.CheckedChanged
        EvaluateDataSourcesAvailability()
    End Sub

    Private Sub rbCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCustom.CheckedChanged
        EvaluateDataSourcesAvailability()
    End Sub

    Private Sub txtDataSource_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataSource.TextChanged
        EvaluateOkButtonAvailability()
    End Sub

    Private Sub tvDataSources_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvDataSources.AfterSelect
        Me.selectedNode = e.Node
        EvaluateOkButtonAvailability()
        Me.btnNewDatasource.Enabled = (e.Node IsNot Nothing AndAlso e.Node.Tag IsNot Nothing AndAlso CType(e.Node.Tag, RS2005.CatalogItem).Type = RS2005.ItemTypeEnum.Folder)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The confirmation defaults to No. Only Yes closes the dialog with OK; No leaves it open
        ' for changes.
        Dim dr As DialogResult = MessageBox.Display(My.Resources.ResourceManager.GetString("MsgBoxUpdateRDS"), My.Resources.ResourceManager.GetString("TitleUpdateRDS"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If dr = Windows.Forms.DialogResult.Yes Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnNewDatasource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewDatasource.Click
        Dim newDatasourceFrm As New NewDatasourceForm
        If newDatasourceFrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim datasourceDefinition As New RS2005.DataSourceDefinition
            datasourceDefinition.ConnectString = newDatasourceFrm.ConnectionString
            datasourceDefinition.CredentialRetrieval = RS2005.CredentialRetrievalEnum.Integrated
            datasourceDefinition.Extension = "SQL"

            Dim descriptionProperty As New RS2005.Property
            descriptionProperty.Name = "Description"
            descriptionProperty.Value = newDatasourceFrm.Description

            ' The root is used when the selected node has no Tag.
            Dim currentFolder As String = "/"
            If Me.tvDataSources.SelectedNode.Tag IsNot Nothing Then
                currentFolder = CType(Me.tvDataSources.SelectedNode.Tag, RS2005.CatalogItem).Path
            End If
            Try
                Me.rs.CreateDataSource(newDatasourceFrm.DatasourceName, currentFolder, False, datasourceDefinition, New RS2005.Property() {descriptionProperty})
                ' After creation, the selected folder's children are cleared and reloaded from the
                ' server so the new data source appears, and then empty folders under it are
                ' pruned.
                Me.tvDataSources.SelectedNode.Nodes.Clear()
                LoadReportCatalog(currentFolder, Me.tvDataSources.SelectedNode.Nodes)
                RemovePathNodes(Me.tvDataSources.SelectedNode.Nodes)
                Me.tvDataSources.Refresh()
            Catch ex As Exception
                MessageBox.Display("Error creating data source.", "Create Data Source Failed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, ex.Message, True)
            End Try
        End If
        ' The child form is disposed whether it returned OK or not.
        newDatasourceFrm.Dispose()
    End Sub
End Class
