Imports RS2005
Imports Ionic.Zip
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports System.ComponentModel

''' <summary>
''' Main window for managing a report server through its SOAP web service. It loads the server's
''' folders and reports into tvFolders, and the checked and selected nodes decide what import,
''' export, folder, data-source, security and delete actions work on. Every node except the root "/"
''' keeps its CatalogItem in Tag, which the helpers read to tell folders from reports.
''' </summary>
Public Class MainForm

#Region "Variables"

    ''' <summary>
    ''' Base server URL. LoadEnvironment strips one trailing slash from it, and ServerName, the
    ''' web-service endpoint and the browser link are all derived from it.
    ''' </summary>
    Private m_InitialURL As String

    ''' <summary>
    ''' Web-service proxy, created anew by each LoadEnvironment call. All catalog calls in this form
    ''' go through it, so it stays Nothing until an environment has been loaded.
    ''' </summary>
    Private m_ReportingService As ReportingService2005

    ''' <summary>
    ''' Root "/" node of tvFolders, set by LoadEnvironment. It has no Tag, so code that finds a
    ''' Nothing Tag treats the node as the server root path "/".
    ''' </summary>
    Private m_TopNode As TreeNode

    ''' <summary>
    ''' One instance is reused across clicks so its URL list lasts the whole session.
    ''' MainForm_FormClosed writes that list back to disk.
    ''' </summary>
    Private m_ChangeEnvironmentForm As ChangeEnvironmentForm

    ''' <summary>
    ''' Application identifier sent to the activation web service, both when fetching the license
    ''' and when increasing the license count.
    ''' </summary>
    Private g_license As String = "YOUR_ACTIVATION_APP_ID"

    ''' <summary>
    ''' Set while LoadEnvironment runs. BackWorkerDoWork polls it on its own thread to know when to
    ''' close the loading dialog.
    ''' </summary>
    Private g_isLoadingEnvironment As Boolean

#End Region

#Region "Form Management"

    'Creates a new instance of the MainForm
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Fallback used only when no saved URL is loaded below.
        m_InitialURL = "https://reportserver.example/reportserver"

        'Add any initialization after the InitializeComponent() call.
        m_ChangeEnvironmentForm = New ChangeEnvironmentForm()

        ' Per-user file with one server URL per line, written by MainForm_FormClosed.
        Dim fileUrls As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Report Admin", "urls.config")
        If (System.IO.File.Exists(fileUrls)) Then
            Dim urls() As String = System.IO.File.ReadAllLines(fileUrls)
            For Each url As String In urls
                ' Lines are added in file order, blank lines included.
                m_ChangeEnvironmentForm.URLs.Add(New Janus.Windows.EditControls.UIComboBoxItem(url))
            Next
        End If

        ' The first saved URL becomes the dialog's default. With no file, or an empty one, the
        ' built-in URL is used.
        If (m_ChangeEnvironmentForm.URLs.Count > 0) Then
            m_ChangeEnvironmentForm.URL = m_ChangeEnvironmentForm.URLs(0).Text
        Else
            m_ChangeEnvironmentForm.URL = m_InitialURL
        End If


    End Sub

    ''' <summary>
    ''' Licence check that runs before the window is usable. It reads the saved serial, shows
    ''' RegisterProductForm if the serial or the registry key is missing, and closes the form unless
    ''' LicenseKey2 equals the serial encrypted with the fixed key.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            ' Becomes True only through the encrypted-serial comparison below. Every other path
            ' ends in Me.Close.
            Dim isRegistered As Boolean = False

            ' Machine-wide data folder, unlike the per-user URL file. It is created on first run
            ' so the serial file can be written into it.
            Dim appDataPath As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Report Admin")
            If Not System.IO.Directory.Exists(appDataPath) Then
                System.IO.Directory.CreateDirectory(appDataPath)
            End If

            ' An empty string means no serial has been saved yet, which leads to the registration
            ' dialog below.
            Dim serialKey As String = ""
            Dim serialFileName As String = System.IO.Path.Combine(appDataPath, "serial")

            If System.IO.File.Exists(serialFileName) Then
                serialKey = System.IO.File.ReadAllText(serialFileName)
            End If

            ' Tries the native registry path first, then the 32-bit view under Wow6432Node, so the
            ' key is found whichever registry view it was written to.
            Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Minerex Calleria\Report Admin", False)
            If regKey Is Nothing Then
                regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\Minerex Calleria\Report Admin", False)
            End If

            ' Registration is asked for when either the key or the serial is missing, because the
            ' final check needs both.
            If (regKey Is Nothing OrElse serialKey = "") Then

                Dim frm As New RegisterProductForm
                ' Prefills the dialog with any serial already saved on disk.
                frm.RegistryKey = serialKey

                ' On cancel nothing is written. The key or serial stays missing, and the form then
                ' closes as not registered.
                If (frm.ShowDialog() = Windows.Forms.DialogResult.OK) Then

                    serialKey = frm.RegistryKey
                    ' The serial is written before the web calls, so it stays on disk even if
                    ' activation below throws.
                    System.IO.File.WriteAllText(serialFileName, serialKey)

                    ' The activation client hands back failures through an exception argument
                    ' instead of throwing. Each call is therefore followed by a rethrow, so the
                    ' Catch block at the end reports it.
                    Dim ws As New WebActivationServiceClient
                    Dim em As Exception = Nothing
                    Dim license As String = ws.GetPrivateKey(Me.g_license, frm.RegistryKey, em)
                    If Not em Is Nothing Then
                        Throw em
                    End If

                    ' An empty license means activation returned nothing. No registry value is
                    ' written, and the comparison below then fails.
                    If license <> "" Then

                        'Crie as chaves no registro
                        Dim regUserKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Minerex Calleria\Report Admin", True)
                        ' Opens the key for writing. It falls back to the Wow6432Node view, and as
                        ' a last resort creates "Report Admin" under the parent key.
                        If regUserKey Is Nothing Then
                            regUserKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\Minerex Calleria\Report Admin", True)
                        End If
                        If regUserKey Is Nothing Then
                            regUserKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Minerex Calleria\", True).CreateSubKey("Report Admin")
                        End If

                        ' The license goes into a new Settings subkey only when no key was found
                        ' at the start. regKey then points at that subkey, so the comparison below
                        ' reads the value just written.
                        If (regKey Is Nothing) Then
                            regKey = regUserKey.CreateSubKey("Settings")
                            regKey.SetValue("LicenseKey2", license)
                        End If

                        Dim exc As Exception = Nothing
                        ' Called only after a non-empty license came back. Its error is rethrown
                        ' the same way as GetPrivateKey's.
                        ws.IncreaseLicenceCount(Me.g_license, frm.RegistryKey, exc)
                        If Not exc Is Nothing Then
                            Throw exc
                        End If

                    End If
                End If

            End If

            ' Needs both the registry key and a serial; without either, isRegistered stays False.
            If (Not regKey Is Nothing AndAlso serialKey <> "") Then

                ' The TripleDES key is the 16-byte MD5 digest of the UTF-16 bytes of a fixed
                ' passphrase. The same serial therefore always encrypts to the same text, which
                ' lets the check compare strings.
                Dim md5CrypP As New MD5CryptoServiceProvider
                Dim symmAlgo As New Cryptography.SymmetricAlgorithmProvider(Cryptography.SymmetricAlgorithm.TripleDES, md5CrypP.ComputeHash(System.Text.Encoding.Unicode.GetBytes("YOUR_REGISTRY_ENCRYPTION_KEY")))

                ' GetValue returns Nothing when LicenseKey2 is absent. ToString then throws, and
                ' the Catch below shows the error dialog instead of the not-registered message.
                Dim keyvalue As String = regKey.GetValue("LicenseKey2").ToString()
                Dim EncryptedRegistryKey As String = symmAlgo.Encrypt(serialKey)

                ' Registration holds only when the stored value equals the serial encrypted just
                ' now. Nothing is ever decrypted.
                If (keyvalue = EncryptedRegistryKey) Then
                    isRegistered = True
                End If

            End If

            If (Not isRegistered) Then
                ' Me.Close inside Load shuts the window before the user can reach any of its
                ' actions.
                MessageBox.Display("This Report Admin is NOT registered." & vbCrLf & "Please contact Regulatory System group for registration.", "Not Registered", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, "", False)
                Me.Close()
            End If

        Catch ex As Exception
            ' Builds the detail text from the whole InnerException chain, outermost first, with
            ' each ToString on its own line. Wrapped web-service errors are therefore shown in
            ' full.
            Dim ex2 As String = ""
            Dim ex1 As Exception = ex
            While Not ex1 Is Nothing
                ex2 &= ex1.ToString & vbCrLf
                ex1 = ex1.InnerException
            End While
            MessageBox.Display("An unexpected error occurred while validating the registry key." & vbCrLf & _
                 "Sorry for the inconvenience.", "Error Validating Registry Key", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, ex2, False)
            ' A failure anywhere in the licence check closes the form, just as an unregistered
            ' copy does.
            Me.Close()
        End Try

    End Sub

    'Quando o formulário é fechado, salva um arquivo de configuração
    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Same per-user folder the constructor reads from. It is created if missing so
        ' WriteAllText below has a place to write.
        Dim appDataPath As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Report Admin")
        If Not System.IO.Directory.Exists(appDataPath) Then
            System.IO.Directory.CreateDirectory(appDataPath)
        End If

        Dim fileUrls As String = System.IO.Path.Combine(appDataPath, "urls.config")

        ' Joins the items with CRLF and leaves no trailing newline, so the constructor's
        ' ReadAllLines gets the same items back. For example, two URLs a and b are stored as "a",
        ' CRLF, "b".
        Dim urls As String = ""
        For Each url As Janus.Windows.EditControls.UIComboBoxItem In Me.m_ChangeEnvironmentForm.URLs
            If (urls <> "") Then
                urls &= vbCrLf
            End If
            urls &= url.Text

        Next

        ' WriteAllText replaces the previous file. An empty list writes an empty file, which the
        ' constructor treats as having no saved URLs.
        System.IO.File.WriteAllText(fileUrls, urls)

    End Sub

#End Region

#Region "UI Event-Handlers"

    'Muda o ambiente do aplicativo
    Private Sub btnChangeEnv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeEnv.Click

        Try

            ' Cancel leaves the current environment as it is. Any other result switches to the URL
            ' from the dialog.
            If m_ChangeEnvironmentForm.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                Return
            End If
            Me.m_InitialURL = m_ChangeEnvironmentForm.URL
            Me.txtURL.Text = m_InitialURL
            ' The URL box's button opens the address in a browser (txtURL_ButtonClick), so it is
            ' enabled only for a non-empty URL.
            Me.txtURL.ButtonEnabled = (Me.m_InitialURL <> "")

            ' LoadEnvironment rethrows load errors, which end up in the Catch below with the tree
            ' already cleared.
            Me.LoadEnvironment()

            ' Writes the URL back because LoadEnvironment may have removed a trailing slash from
            ' it.
            m_ChangeEnvironmentForm.URL = Me.m_InitialURL

        Catch ex As Exception
            MessageBox.Display("Error loading the Report Services folder list from the selected environment. Check if the URL is correct.", "Error loading environment", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, ex.Message, True)
        End Try

    End Sub

    'Seleciona ou não os nós filhos
    Private Sub tvFolders_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvFolders.AfterCheck

        ' The root node and folders pass their check state down through CheckChildNodes, while a
        ' report only refreshes the buttons. Setting a child's Checked raises AfterCheck for that
        ' child as well.
        If (e.Node Is Me.m_TopNode Or (Not e.Node.Tag Is Nothing AndAlso CType(e.Node.Tag, CatalogItem).Type = ItemTypeEnum.Folder)) Then
            Me.CheckChildNodes(e.Node, e.Node.Checked)
        End If

        ' Runs after every check change so the enabled buttons always match the current checks.
        Me.EnableDisableReportBoxButtons()

    End Sub

    'Trata os botões quando se seleciona outro elemento da árvore
    Private Sub tvFolders_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvFolders.AfterSelect

        ' A new selection can change which folder actions apply, so all buttons are recomputed.
        Me.EnableDisableReportBoxButtons()

    End Sub

    ''' <summary>
    ''' Imports the chosen zip and RDL files into the selected folder, or into the root when the
    ''' selected node has no Tag, then reloads the whole tree.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click

        Dim fileDialog As New OpenFileDialog
        fileDialog.DefaultExt = "zip"
        fileDialog.Filter = "Zip Files (*.zip)|*.zip|Report Files (*.rdl)|*.rdl"
        fileDialog.Multiselect = True
        ' Expects tvFolders.SelectedNode to be set. EnableDisableReportBoxButtons enables
        ' btnImport only in that case.
        If fileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            Return
        End If

        Try

            Try

                Windows.Forms.Cursor.Current = Cursors.WaitCursor

                ' "/" is the server root, used when the selected node is the root node, which has
                ' no Tag.
                Dim reportServerPath As String = "/"
                'If the node selected is the top node then import to the top level folder. 
                If (Not tvFolders.SelectedNode.Tag Is Nothing) Then
                    reportServerPath = CType(tvFolders.SelectedNode.Tag, CatalogItem).Path
                End If

                Dim fileName As String
                Dim extension As String

                'Para cada arquivo selecionado
                For Each fileName In fileDialog.FileNames

                    'Recupera a extensão do arquivo e coloca em maiúsculas
                    extension = Path.GetExtension(fileName).ToUpper()

                    'Se for arquivo zip, deszipa e coloca o conteúdo nas pastas
                    If extension = ".ZIP" Then

                        ' The archive is opened from disk, and its entries are placed relative to
                        ' the target folder. Using disposes it once all entries have been
                        ' imported.
                        Using zip As New Ionic.Zip.ZipFile(fileName)

                            ImportFromZip(zip, "", reportServerPath)

                        End Using

                    ElseIf extension = ".RDL" Then

                        ' An .rdl file becomes one report named after the file without its
                        ' extension. Extensions are compared in upper case, so ".Rdl" also
                        ' matches, and any other extension is skipped.
                        ImportReportFile(fileName, reportServerPath)

                    End If

                Next

                ' Shown only if every file imported. The first failure ends the loop, and whatever
                ' was created before it stays on the server.
                MessageBox.Display("Report files were successfully imported from the selected location.", "Import Completed", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, "", False)

            Catch ex As Exception
                MessageBox.Display("Error importing files to selected location", "Export Failed", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, ex.Message, True)
            End Try

        Finally
            ' The outer Finally resets the cursor both on success and after the inner Catch has
            ' shown its error.
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

        ' The tree is reloaded even after a failed import, so it shows what actually exists now.
        ' Reloading also clears all checks.
        Me.LoadEnvironment()

    End Sub

    'Exporta para o zip
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click

        ' Exports every checked report into one new zip, with checked folders added as zip
        ' directories.
        Dim saveDialog As New SaveFileDialog
        saveDialog.DefaultExt = "zip"
        saveDialog.Filter = "Zip Files (*.zip)|*.zip"
        'Creates a default filename of <server>ReportsyyyyMMddHHmm.zip
        saveDialog.FileName = Me.ServerName() & "Reports" & Format(DateTime.Now, "yyyyMMddHHmm") & ".zip"
        ' The default name starts with the host part of the current URL (ServerName), followed by
        ' "Reports" and a twelve-digit timestamp.
        If saveDialog.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            Return
        End If

        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' The archive is built in memory and saved only after all definitions were fetched, so
            ' a failing fetch writes no file.
            Using z As New Ionic.Zip.ZipFile()
                ' The root node itself is not passed. Its children start with an empty relative
                ' directory, so their entries sit at the zip root.
                ExportFromFolders(m_TopNode.Nodes, "", z)
                ' Any existing file at the chosen path is removed before Save writes the new
                ' archive.
                If (System.IO.File.Exists(saveDialog.FileName)) Then
                    System.IO.File.Delete(saveDialog.FileName)
                End If
                z.Save(saveDialog.FileName)
            End Using
            MessageBox.Display("Report files were successfully exported to the selected location.", "Export Completed", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, "", False)
        Catch ex As Exception
            MessageBox.Display("Error exporting files to selected location.", "Export Failed", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, ex.Message, True)
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    'Cria uma nova pasta (Folder)
    Private Sub btnCreateFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateFolder.Click

        ' CreateFolderForm supplies the name. The folder is created under the selected folder, or
        ' under the root when the selected node has no Tag.
        Dim frm As New CreateFolderForm
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            Return
        End If
        Try
            Dim reportServerPath As String = "/"
            ' If the node selected is the top node then create the new folder to the top level, otherwise create it inside the selected folder.
            If (Not tvFolders.SelectedNode.Tag Is Nothing) Then
                reportServerPath = CType(tvFolders.SelectedNode.Tag, CatalogItem).Path
            End If
            m_ReportingService.CreateFolder(frm.FolderName, reportServerPath, Nothing)
            ' The selected node's children are cleared and reloaded from the server, so the new
            ' folder shows up with reports placed before folders, as LoadFolders orders them.
            tvFolders.SelectedNode.Nodes.Clear()
            LoadFolders(reportServerPath, tvFolders.SelectedNode.Nodes)
            tvFolders.SelectedNode.Expand()
        Catch ex As Exception
            MessageBox.Display("Error creating folder", "Create Folder Error", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, ex.Message, True)
        End Try
    End Sub

    'Atualiza o Data Source
    Private Sub btnUpdateDS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateDS.Click

        ' The chosen definition or reference replaces every data source of every checked report.
        Dim frm As New UpdateDataSourceForm(m_ReportingService)
        If frm.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Return
        End If
        Try
            ' Starts from tvFolders.Nodes. The root's Tag is Nothing, so UpdateDataSource recurses
            ' into it rather than treating it as a report.
            UpdateDataSource(tvFolders.Nodes, frm.DataSourceDefinitionOrReference)
            MessageBox.Display("Data source updates are complete.", "Data Source Update Completed", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, "", False)
        Catch ex As Exception
            MessageBox.Display("Error updating data sources.", "Data Source Update Failed", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, ex.Message, True)
        End Try

    End Sub

    'Atualiza a segurança
    Private Sub btnSecurity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSecurity.Click

        Try

            ' The dialog is prefilled only when every checked node has the same policies as the
            ' first one.
            Dim frm As New UpdateSecurityForm

            ' Nodes come in pre-order, so a parent is listed before its children and index 0 is
            ' the topmost checked node.
            Dim selectedNodes As List(Of TreeNode) = FindCheckedNodes(tvFolders.Nodes)

            Dim checkedNodePolicies As Policy() = Nothing
            Dim checkedNodeInheritSecurity As Boolean = False
            Dim samePolicies As Boolean = True

            ' The first node's policies and inherit flag become the reference. Each later node is
            ' compared with ComparePolicies, and the loop stops at the first difference. Only the
            ' first node's inherit flag is ever read.
            For checkedNodeIndex As Integer = 0 To selectedNodes.Count - 1

                Dim reportServerPath As String = "/"
                If Not selectedNodes(checkedNodeIndex).Tag Is Nothing Then
                    reportServerPath = DirectCast(selectedNodes(checkedNodeIndex).Tag, CatalogItem).Path
                End If

                If (checkedNodeIndex = 0) Then
                    ' GetPolicies returns the node's inherit flag through its ByRef argument.
                    checkedNodePolicies = Me.m_ReportingService.GetPolicies(reportServerPath, checkedNodeInheritSecurity)
                Else
                    Dim nodeInheritSecurity As Boolean = False
                    Dim nodePolicies As Policy() = Me.m_ReportingService.GetPolicies(reportServerPath, nodeInheritSecurity)
                    If (ComparePolicies(checkedNodePolicies, nodePolicies) = False) Then
                        samePolicies = False
                        Exit For
                    End If
                End If

            Next

            ' When the policies differ, the dialog is left with its own starting values.
            If (samePolicies) Then
                frm.SecurityPolicies = checkedNodePolicies
                frm.InheritSecurity = checkedNodeInheritSecurity
            End If

            ' If the user cancels, exit the procedure.
            If frm.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Return
            End If

            ' Applies the dialog's result to checked nodes across the whole tree. UpdateSecurity
            ' decides per node whether it inherits or gets these policies.
            UpdateSecurity(tvFolders.Nodes, frm.SecurityPolicies, frm.InheritSecurity)

            MessageBox.Display("Security updates complete.", "Security Update Completed", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, "", False)

        Catch ex As Exception
            MessageBox.Display("Error updating security.", "Security Update Failed", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, ex.Message, True)
        End Try

    End Sub

    'Apaga uma pasta
    Private Sub btnDeleteFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteFolder.Click

        ' Acts on the selected node, not on checked ones. The root, which has no Tag, and reports
        ' are ignored.
        If (Not Me.tvFolders.SelectedNode Is Nothing AndAlso Not Me.tvFolders.SelectedNode.Tag Is Nothing) Then

            Dim catItem As CatalogItem = CType(Me.tvFolders.SelectedNode.Tag, CatalogItem)

            If (catItem.Type = ItemTypeEnum.Folder) Then

                Try
                    ' Button2 (No) is the default, so pressing Enter does not delete.
                    If (MessageBox.Display("Do you want to delete the selected folder?", "Confirm Delete", MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, "", False) = Windows.Forms.DialogResult.Yes) Then
                        Me.m_ReportingService.DeleteItem(catItem.Path)
                        ' The node is removed only after the server call has succeeded. A selected
                        ' folder always has a Parent, because the root has no Tag and never gets
                        ' here.
                        Me.tvFolders.SelectedNode.Parent.Nodes.Remove(Me.tvFolders.SelectedNode)
                        ' Removing the node changes the selection, so the button states are
                        ' recomputed.
                        Me.EnableDisableReportBoxButtons()
                    End If
                Catch ex As Exception
                    MessageBox.Display("Error deleting the selected folder.", "Delete Folder Failed", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, ex.Message, True)
                End Try

            End If

        End If

    End Sub

    'Apaga o report
    Private Sub btnDeleteReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteReport.Click

        ' Deletes every checked report in the tree, not only the selected node. Checked folders
        ' are left in place.
        Try
            If (MessageBox.Display("Do you want to delete the selected items?", "Confirm Delete", MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, "", False) = Windows.Forms.DialogResult.Yes) Then
                DeleteReports(Me.tvFolders.Nodes)
                Me.EnableDisableReportBoxButtons()
            End If

        Catch ex As Exception
            MessageBox.Display("Error deleting the selected folder or report.", "Delete Report Failed", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, ex.Message, True)
        End Try

    End Sub

    'Exporta os Data Sources para CSV
    Private Sub btnCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCsv.Click

        ' Writes one CSV row per checked report, describing that report's first data source.
        Dim saveDialog As SaveFileDialog = New SaveFileDialog()
        saveDialog.DefaultExt = "zip"
        saveDialog.Filter = "Comma-Separated Values (*.csv)|*.csv"

        'Creates a default filename of <server>DataSourcesyyyyMMddHHmm.csv
        saveDialog.FileName = Me.ServerName() & "DataSources" & Format(DateTime.Now, "yyyyMMddHHmm") & ".csv"
        If saveDialog.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            Return
        End If

        Try

            ' The header names the ten columns in the order ExportDataSourcesToCsv writes each
            ' row.
            Dim csv As String = "Name,Path,Connection,CreatedBy,CreationDate,Description,ExecutionDate,ModifiedBy,ModifiedDate,Size" & vbCrLf & ExportDataSourcesToCsv(m_TopNode.Nodes)
            If (System.IO.File.Exists(saveDialog.FileName)) Then
                System.IO.File.Delete(saveDialog.FileName)
            End If
            System.IO.File.WriteAllText(saveDialog.FileName, csv)
            MessageBox.Display("Data sources successfully exported to the selected location.", "Export Completed", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, "", False)
        Catch ex As Exception
            MessageBox.Display("Error exporting data sources to selected location.", "Export Failed", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, ex.Message, True)
        End Try

    End Sub

    'Mostra informações do sistema
    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        ' Shown modally without an owner window.
        Dim frm As New AboutDialog()
        frm.ShowDialog()
    End Sub

    'Abre o site de relatórios do servidor
    Private Sub txtURL_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtURL.ButtonClick
        System.Diagnostics.Process.Start(Me.m_InitialURL.ToUpper().Replace("/REPORTSERVER", "/Reports"))
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' The menu item and the Help button both lead to the same help file.
        Me.OpenHelp()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.OpenHelp()
    End Sub

    ''' <summary>
    ''' Help.html is looked up next to the program and opened by the shell with its associated
    ''' program. If the file or the association is missing, an error dialog is shown and nothing is
    ''' thrown.
    ''' </summary>
    Private Sub OpenHelp()
        Dim helpFileName As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "Help.html")
        Try
            System.Diagnostics.Process.Start(helpFileName)
        Catch ex As Exception
            MessageBox.Display("Error opening help file (" & helpFileName & ")", "Error opening help", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, ex.Message, False)
        End Try
    End Sub

#End Region

    Public ReadOnly Property ServerName() As String
        Get
            Return Me.m_InitialURL.Substring(Me.m_InitialURL.IndexOf("://") + 3, Me.m_InitialURL.IndexOf("/"c, Me.m_InitialURL.IndexOf("://") + 3) - Me.m_InitialURL.IndexOf("://") - 3)
        End Get
    End Property

#Region "Recursive Methods"

    'Carrega as pastas do ambiente atual
    Private Sub LoadEnvironment()

        ' Loads the catalog synchronously on the UI thread while a BackgroundWorker shows the
        ' loading dialog. The worker ends when the Finally block sets g_isLoadingEnvironment to
        ' False.
        Dim backWorker As BackgroundWorker = New BackgroundWorker()
        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            AddHandler backWorker.DoWork, AddressOf BackWorkerDoWork

            ' The form is disabled so no clicks reach it during the load. The Finally block
            ' enables it again.
            Me.Enabled = False
            ' Must be True before RunWorkerAsync starts the worker. Otherwise the worker's loop
            ' could see False at once and close the dialog immediately.
            Me.g_isLoadingEnvironment = True

            backWorker.RunWorkerAsync()

            If (Me.m_InitialURL.Chars(Me.m_InitialURL.Length - 1) = "/"c) Then
                Me.m_InitialURL = Me.m_InitialURL.Substring(0, Me.m_InitialURL.Length - 1)
            End If

            Me.m_ReportingService = New ReportingService2005()
            Me.m_ReportingService.Url = m_InitialURL & "/ReportService2005.asmx"
            ' The proxy Timeout is in milliseconds, so each call may run for up to 200 seconds.
            Me.m_ReportingService.Timeout = 200000
            ' Calls are authenticated as the Windows user running the program.
            Me.m_ReportingService.Credentials = System.Net.CredentialCache.DefaultCredentials

            'Clear all the tree nodes.
            Me.tvFolders.Nodes.Clear()

            'Disable Export-Import buttons
            Me.btnExport.Enabled = False
            ' All action buttons stay disabled after the load until a check or selection event
            ' calls EnableDisableReportBoxButtons.
            Me.btnImport.Enabled = False
            Me.btnCreateFolder.Enabled = False
            Me.btnUpdateDS.Enabled = False
            Me.btnDeleteFolder.Enabled = False
            Me.btnDeleteReport.Enabled = False
            Me.btnCsv.Enabled = False
            Me.btnSecurity.Enabled = False

            'Adds the top node and Loads the Report Services folders and subfolders.
            Me.tvFolders.Nodes.Add("/")
            ' The new root has no Tag, which the rest of the form relies on to recognise the
            ' server root.
            Me.m_TopNode = Me.tvFolders.Nodes(0)
            Me.m_TopNode.NodeFont = New System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 8, System.Drawing.FontStyle.Bold)
            ' The whole catalog is loaded now, with one ListChildren call per folder.
            LoadFolders("/", Me.m_TopNode.Nodes)
            Me.m_TopNode.Expand()

        Catch ex As Exception
            ' With no nodes left, EnableDisableReportBoxButtons disables every action button. The
            ' exception then goes on to the caller, btnChangeEnv_Click.
            Me.tvFolders.Nodes.Clear()
            Me.EnableDisableReportBoxButtons()
            Throw ex
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
            Me.g_isLoadingEnvironment = False
            Me.Enabled = True
        End Try

    End Sub

    'Mostra um Modal Form enquanto carrega o environment
    Private Sub BackWorkerDoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)

        ' The dialog is created and shown on the worker thread and refreshes itself there until
        ' the flag clears.
        Dim loadingForm As LoadingEnvironmentDialog = New LoadingEnvironmentDialog()
        loadingForm.Show()

        'Tricks to force the Form be activated as a Modal form!
        loadingForm.TopMost = True
        ' Switching TopMost on and off brings the dialog to the front once without leaving it
        ' always on top.
        loadingForm.TopMost = False

        'Verify if is loading environment
        Do While Threading.Volatile.Read(Me.g_isLoadingEnvironment)

            'Refresh the modal dialog
            loadingForm.Refresh()

            'Sleep the thread for a little time - 80ms is a good time for the animation! 
            Threading.Thread.Sleep(80)

        Loop

        ' Volatile.Read in the loop makes the UI thread's write of False visible here. The loop
        ' then ends within about one 80 ms sleep, and the dialog is closed.
        loadingForm.Close()

    End Sub

    ''' <summary>
    ''' Adds the direct children of reportServerPath to treeNodes and recurses into every folder, so
    ''' the whole subtree is loaded. Other item types, such as data sources, are skipped.
    ''' </summary>
    Private Sub LoadFolders(ByVal reportServerPath As String, ByVal treeNodes As TreeNodeCollection)

        Dim child As CatalogItem
        Dim folderNode As TreeNode
        Dim reportNode As TreeNode

        ' Insertion point for reports. Each report is inserted at index and index moves up, while
        ' folders are appended, so reports keep server order ahead of all folders. Children F1,
        ' R1, F2, R2 end up as R1, R2, F1, F2.
        Dim index As Integer = 0

        ' False asks for direct children only. The recursion below gives each folder node its own
        ' children.
        Dim listChildren() As CatalogItem = m_ReportingService.ListChildren(reportServerPath, False)

        For Each child In listChildren

            Select Case child.Type

                Case ItemTypeEnum.Folder

                    'Adds folders to the tree
                    folderNode = New TreeNode(child.Name)
                    folderNode.Tag = child
                    treeNodes.Add(folderNode)

                    'recursivamente carrega as subpastas
                    LoadFolders(child.Path, folderNode.Nodes)

                Case ItemTypeEnum.Report

                    ' Adds reports to the tree.  Use the ListView control if you want to display lists.
                    reportNode = New TreeNode(child.Name)
                    reportNode.Tag = child
                    ' ImageIndex 1 gives reports their own icon. Folders keep the tree's default
                    ' image.
                    reportNode.NodeFont = New System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 8, System.Drawing.FontStyle.Regular)
                    reportNode.ImageIndex = 1
                    reportNode.SelectedImageIndex = 1
                    treeNodes.Insert(index, reportNode)
                    index += 1

            End Select

        Next

    End Sub

    'Import everything in the zip file
    Private Sub ImportFromZip(ByVal zip As Ionic.Zip.ZipFile, ByVal directoryInZip As String, ByVal reportServerPath As String)

        ' Goes through entries in archive order. A directory entry creates its folder if it is
        ' missing, and a file entry becomes a report in the folder that matches its directory
        ' inside the zip. A report's folder must already exist on the server when its entry is
        ' reached.
        For Each e As ZipEntry In zip.Entries

            ' Extraio o nome do Arquivo
            Dim filename As String = e.FileName
            ' Se o nome termina por /, tiro a barra
            If (filename.Substring(filename.Length - 1) = "/") Then
                ' Directory entries end with "/". It is removed so GetDirectoryName and
                ' GetFileName separate the folder's own name from its parent.
                filename = filename.Substring(0, filename.Length - 1)
            End If
            ' Diretório do item dentro do zip
            Dim DirectoryFileName As String = Path.GetDirectoryName(filename)
            ' Pego o diretório Completo com o Pasta inclusa
            Dim ImportReportFilePath As String = Path.Combine(reportServerPath, DirectoryFileName).Replace("\"c, "/"c).Replace("//", "/")

            ' GetDirectoryName returns backslashes on Windows, so the combined path is turned into
            ' slashes and "//" collapsed. With target "/" and entry "Sales/Monthly/", the parent
            ' is "/Sales" and the name is "Monthly". A top-level "A.rdl" goes to "/".
            If e.IsDirectory Then

                'Se for um diretório
                If (Me.m_ReportingService.GetItemType((ImportReportFilePath & "/").Replace("//", "/") & Path.GetFileName(filename)) = ItemTypeEnum.Unknown) Then
                    ' The folder is created only when GetItemType reports Unknown, meaning nothing
                    ' exists at that path. Importing the same zip again therefore does not fail on
                    ' existing folders.
                    Me.m_ReportingService.CreateFolder(Path.GetFileName(filename), ImportReportFilePath, Nothing)
                End If

            Else
                'É um arquivo
                Dim memStrm As MemoryStream = New MemoryStream()
                ' The entry is extracted into memory, and ImportReportFile rewinds the stream
                ' before reading it. The report is named after the entry's file name without its
                ' extension.
                e.Extract(memStrm)
                ImportReportFile(memStrm, Path.GetFileNameWithoutExtension(e.FileName), ImportReportFilePath)
            End If

        Next

    End Sub

    'Imports a report file to a specific report folder.
    Private Sub ImportReportFile(ByVal fileName As String, ByVal reportServerPath As String)
        ' The stream is opened here and closed by the stream overload once it has been read.
        Me.ImportReportFile(System.IO.File.OpenRead(fileName), Path.GetFileNameWithoutExtension(fileName), reportServerPath)
    End Sub


    'Imports a stream to a specific report folder.
    Private Sub ImportReportFile(ByVal strm As System.IO.Stream, ByVal fileName As String, ByVal reportServerPath As String)

        ' Rewinds because a stream that was just written to, such as an extracted zip entry, sits
        ' at its end.
        strm.Position = 0
        ' VB array bounds are upper indices, so bytes(Length - 1) holds exactly Length bytes.
        Dim bytes(CInt(strm.Length) - 1) As Byte

        strm.Read(bytes, 0, CInt(strm.Length))
        strm.Close()

        ' True overwrites an existing report of the same name, and Nothing adds no extra
        ' properties. The warnings returned are not examined.
        Me.m_ReportingService.CreateReport(fileName, reportServerPath, True, bytes, Nothing)

    End Sub


    'Exports the checked reports and folders to the zip file.
    Private Sub ExportFromFolders(ByVal treeNodes As TreeNodeCollection, ByVal relativeDirectoryName As String, ByVal zip As ZipFile)

        ' Each checked report adds its definition as "<name>.rdl" under relativeDirectoryName.
        ' Folders are always recursed into, checked or not, but only a checked folder adds its
        ' name to the path. So if folder Sales is unchecked and its report R is checked, R is
        ' stored as "R.rdl" at the parent's level.
        Dim catItem As CatalogItem
        Dim node As TreeNode

        For Each node In treeNodes
            ' Every node passed here comes from below the root, so each has a CatalogItem in Tag.
            catItem = CType(node.Tag, CatalogItem)

            Select Case catItem.Type

                Case ItemTypeEnum.Report

                    If node.Checked Then

                        Dim strm As New MemoryStream(Me.m_ReportingService.GetReportDefinition(catItem.Path))

                        Dim doc As New System.Xml.XmlDocument
                        ' The definition is parsed as XML, so one that is not well-formed throws
                        ' and ends the export. The bytes zipped come from strm.ToArray(), which
                        ' returns the whole buffer wherever Load left the position.
                        doc.Load(strm)

                        ' When relativeDirectoryName is "", the entry is just "<name>.rdl" at the
                        ' zip root.
                        zip.AddEntry(Path.Combine(relativeDirectoryName, catItem.Name & ".rdl"), strm.ToArray())

                    End If

                Case ItemTypeEnum.Folder

                    Dim newDir As String = relativeDirectoryName

                    If node.Checked Then
                        ' Nested names are joined with "/", so folder Sales then Monthly gives
                        ' directory "Sales/Monthly". ImportFromZip splits that form again on
                        ' import.
                        If (newDir <> "") Then
                            newDir &= "/"
                        End If
                        newDir &= catItem.Name
                        zip.AddDirectoryByName(newDir)
                    End If

                    'recursivamente exporta os reports da pasta
                    ExportFromFolders(node.Nodes, newDir, zip)

            End Select


        Next


    End Sub

    'Obtain a comma-delimited list of the data sources.
    Private Function ExportDataSourcesToCsv(ByVal treeNodes As TreeNodeCollection) As String

        ' Returns the rows for checked reports under treeNodes, each starting with CRLF. Folders
        ' are walked depth-first in tree order.
        Dim csv As String = ""

        Dim catItem As CatalogItem
        Dim node As TreeNode


        For Each node In treeNodes
            catItem = CType(node.Tag, CatalogItem)

            Select Case catItem.Type

                Case ItemTypeEnum.Report

                    If node.Checked Then

                        ' Only the first data source of a report is written. A report with none
                        ' keeps "[NOT SPECIFIED]".
                        Dim ds() As DataSource = Me.m_ReportingService.GetItemDataSources(catItem.Path)

                        Dim connString As String = "[NOT SPECIFIED]"

                        If ds.Length > 0 Then
                            ' The exact runtime type picks the text: the connection string for an
                            ' embedded definition, the shared source path for a reference, and a
                            ' fixed marker in any other case.
                            If ds(0).Item.GetType() Is GetType(DataSourceDefinition) Then
                                connString = DirectCast(ds(0).Item, DataSourceDefinition).ConnectString

                            ElseIf ds(0).Item.GetType() Is GetType(DataSourceReference) Then
                                connString = DirectCast(ds(0).Item, DataSourceReference).Reference

                            ElseIf ds(0).Item.GetType() Is GetType(InvalidDataSourceReference) Then
                                connString = "[INVALID DATA SOURCE]"

                            Else
                                connString = "[UNKNOWN]"

                            End If
                        End If

                        ' Text columns pass through CsvField, while dates and size use VB's
                        ' default string conversion. The Path column is the path with the report
                        ' name removed, so report "Monthly" at "/Sales/Monthly" gives "/Sales/".
                        csv = csv & vbCrLf & CsvField(catItem.Name) & "," & CsvField(catItem.Path.Replace(catItem.Name, "")) & "," & CsvField(connString) & "," & CsvField(catItem.CreatedBy) & "," & catItem.CreationDate & "," & CsvField(catItem.Description) & "," & catItem.ExecutionDate & "," & _
                              CsvField(catItem.ModifiedBy) & "," & catItem.ModifiedDate & "," & catItem.Size

                    End If

                Case ItemTypeEnum.Folder

                    'recursivamente retorna todos os reports da pasta
                    csv &= ExportDataSourcesToCsv(node.Nodes)

            End Select


        Next

        Return csv

    End Function

    'Quotes a CSV field that holds a comma, a quote or a line break, doubling its quotes.
    Private Shared Function CsvField(ByVal value As String) As String
        ' Nothing, or text with no comma, quote, CR or LF, is returned as it is. Anything else is
        ' wrapped in quotes with inner quotes doubled, so a"b,c becomes "a""b,c". A Nothing
        ' returned here adds no text when concatenated.
        If value Is Nothing OrElse value.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then
            Return value
        End If
        Return """" & value.Replace("""", """""") & """"
    End Function

#End Region

#Region "Tree Helper Methods"

    'Marca ou desmarca os nós filhos conforme as opções selecionadas
    Private Sub CheckChildNodes(ByVal parentNode As TreeNode, ByVal isChecked As Boolean)

        ' Passes isChecked to child folders only when cbChildFolders is checked, and to child
        ' reports only when cbChildReports is. With folders unticked, the cascade stops at this
        ' level, so reports in nested folders are not changed either.
        Dim childNode As TreeNode

        For Each childNode In parentNode.Nodes
            If Not childNode.Tag Is Nothing Then
                Select Case CType(childNode.Tag, CatalogItem).Type

                    Case ItemTypeEnum.Folder
                        If cbChildFolders.Checked Then
                            childNode.Checked = isChecked
                            CheckChildNodes(childNode, isChecked)
                        End If

                    Case ItemTypeEnum.Report
                        If cbChildReports.Checked Then
                            childNode.Checked = isChecked
                        End If

                End Select
            End If
        Next

    End Sub

    'Verifica se existe algum report selecionado na árvore
    Private Function FindCheckedReport() As Boolean
        ' Searches from the root collection.
        Return FindCheckedReport(tvFolders.Nodes)
    End Function

    ''' <summary>
    ''' Returns True at the first checked report found depth-first. The root and folders are only
    ''' searched through, and their own check state is ignored.
    ''' </summary>
    Private Function FindCheckedReport(ByVal treeNodes As TreeNodeCollection) As Boolean

        For Each node As TreeNode In treeNodes
            Dim catItem As CatalogItem
            catItem = CType(node.Tag, CatalogItem)
            ' The root has no CatalogItem, so it falls through to the ElseIf branch and its
            ' children are searched.
            If (Not catItem Is Nothing AndAlso catItem.Type = ItemTypeEnum.Report) Then
                If node.Checked Then
                    Return True
                End If
            ElseIf FindCheckedReport(node.Nodes) Then
                Return True
            End If
        Next

        Return False

    End Function

    'Retorna todos os nós selecionados
    Private Function FindCheckedNodes(ByVal treeNodes As TreeNodeCollection) As List(Of TreeNode)

        ' Collects every checked node, root and folders included, in pre-order. Children of
        ' unchecked nodes are still searched.
        Dim checkedNodes As New List(Of TreeNode)
        Dim node As TreeNode

        For Each node In treeNodes
            If node.Checked Then
                checkedNodes.Add(node)
            End If
            If node.Nodes.Count > 0 Then
                checkedNodes.AddRange(FindCheckedNodes(node.Nodes))
            End If
        Next

        Return checkedNodes

    End Function

    'Atualiza o data source dos reports selecionados
    Private Sub UpdateDataSource(ByVal treeNodes As TreeNodeCollection, ByVal dataSourceDefinitionOrReference As Object)

        ' Uses the same walk as FindCheckedReport. For each checked report, every data source gets
        ' the chosen item and the list is saved back with SetItemDataSources.
        Dim catItem As CatalogItem
        Dim node As TreeNode
        Dim dataSources() As DataSource
        Dim ds As DataSource

        For Each node In treeNodes
            catItem = CType(node.Tag, CatalogItem)
            If (Not catItem Is Nothing AndAlso catItem.Type = ItemTypeEnum.Report) Then
                If node.Checked Then
                    dataSources = m_ReportingService.GetItemDataSources(catItem.Path)
                    For Each ds In dataSources
                        ' Only Item changes, so each data source keeps its name. All of them
                        ' receive the same object.
                        ds.Item = CType(dataSourceDefinitionOrReference, DataSourceDefinitionOrReference)
                    Next
                    m_ReportingService.SetItemDataSources(catItem.Path, dataSources)
                End If
            Else
                UpdateDataSource(node.Nodes, dataSourceDefinitionOrReference)
            End If
        Next

    End Sub

    'Atualiza a segurança dos itens selecionados
    Private Sub UpdateSecurity(ByVal treeNodes As TreeNodeCollection, ByVal policies() As Policy, ByVal inheritSecurity As Boolean)

        ' Each checked node either inherits, when its parent is also checked or inheritSecurity is
        ' True, or else gets the given policies. Unchecked nodes are skipped, but their children
        ' are still visited.
        For Each node As TreeNode In treeNodes

            If node.Checked Then

                Dim reportServerPath As String = "/"
                If Not node.Tag Is Nothing Then
                    reportServerPath = CType(node.Tag, CatalogItem).Path
                End If

                ' Parents come before children in the walk, so checking folder Sales and its
                ' report R first sets policies on Sales and then makes R inherit them.
                If (node.Parent IsNot Nothing AndAlso node.Parent.Checked) OrElse inheritSecurity Then
                    If reportServerPath = "/" Then
                        ' Only the root has path "/". Throwing here ends the walk, and items
                        ' handled earlier keep their changes.
                        Throw New Exception("The root folder cannot inherit security from a parent folder.")
                    End If
                    Dim inheritsParent As Boolean = False
                    ' Reads the current state first, so InheritParentSecurity is called only for
                    ' items that have their own policies.
                    m_ReportingService.GetPolicies(reportServerPath, inheritsParent)
                    If Not inheritsParent Then
                        m_ReportingService.InheritParentSecurity(reportServerPath)
                    End If
                Else
                    ' For the root, this sets the root's own policies on "/".
                    m_ReportingService.SetPolicies(reportServerPath, policies)
                End If

            End If

            If node.Nodes.Count > 0 Then
                UpdateSecurity(node.Nodes, policies, inheritSecurity)
            End If

        Next

    End Sub

    'Apaga os reports selecionados
    Private Sub DeleteReports(ByVal treeNodes As TreeNodeCollection)

        ' Reports to remove from the tree are collected first and removed after the loop, so
        ' treeNodes is not changed while For Each walks it.
        Dim selectedNodes As New List(Of TreeNode)
        Dim catItem As CatalogItem
        Dim node As TreeNode

        For Each node In treeNodes
            catItem = CType(node.Tag, CatalogItem)
            If (Not catItem Is Nothing AndAlso catItem.Type = ItemTypeEnum.Report) Then
                If node.Checked Then
                    ' The server delete comes before the node is queued. If a delete throws, the
                    ' walk ends and nodes already queued stay in the tree until the next reload.
                    Me.m_ReportingService.DeleteItem(catItem.Path)
                    selectedNodes.Add(node)
                End If
            Else
                Me.DeleteReports(node.Nodes)
            End If
        Next

        For Each selectedNode As TreeNode In selectedNodes
            treeNodes.Remove(selectedNode)
        Next

    End Sub

#End Region

#Region "General Helper Methods"

    'Verifica quais botões ficam habilitados nas regiões de reports e data sources conforme a seleção da árvore
    Private Sub EnableDisableReportBoxButtons()

        ' Data-source, delete-report and CSV actions need a checked report. Export and security
        ' need any checked node. Folder actions need the selected node to be the root or a folder.
        Me.btnUpdateDS.Enabled = Me.FindCheckedReport()
        Me.btnDeleteReport.Enabled = Me.btnUpdateDS.Enabled
        Me.btnCsv.Enabled = Me.btnUpdateDS.Enabled

        Me.btnExport.Enabled = (Me.FindCheckedNodes(Me.tvFolders.Nodes).Count <> 0)
        Me.btnSecurity.Enabled = Me.btnExport.Enabled

        Me.btnImport.Enabled = (Not Me.tvFolders.SelectedNode Is Nothing AndAlso (Me.tvFolders.SelectedNode Is Me.m_TopNode OrElse (Not Me.tvFolders.SelectedNode.Tag Is Nothing AndAlso CType(Me.tvFolders.SelectedNode.Tag, CatalogItem).Type = ItemTypeEnum.Folder)))

        Me.btnCreateFolder.Enabled = Me.btnImport.Enabled
        ' Deleting a folder is also refused for the root node.
        Me.btnDeleteFolder.Enabled = (Me.btnImport.Enabled AndAlso Not (Me.tvFolders.SelectedNode Is Me.m_TopNode))

    End Sub

    'Verifica se as políticas são iguais
    Private Function ComparePolicies(ByVal first() As RS2005.Policy, ByVal second() As RS2005.Policy) As Boolean

        'Compare superficial
        If (first.Length <> second.Length) Then
            ' Order matters in this comparison. Both arrays need the same length, and at each
            ' index the same group or user name with the same role names in the same order; role
            ' descriptions are not compared. Identical policies listed in a different order
            ' compare as False.
            Return False
        End If

        'Para cada sub-politica
        For i As Integer = 0 To first.Length - 1
            'Compare usuário e roles

            If (first(i).GroupUserName <> second(i).GroupUserName OrElse first(i).Roles.Length <> second(i).Roles.Length) Then
                Return False
            End If

            'Compare role por role 
            For j As Integer = 0 To first(i).Roles.Length - 1
                If (first(i).Roles(j).Name <> second(i).Roles(j).Name) Then
                    Return False
                End If
            Next
        Next

        Return True

    End Function

#End Region

End Class
