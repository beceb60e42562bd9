<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.tvFolders = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox
        Me.btnDeleteFolder = New Janus.Windows.EditControls.UIButton
        Me.btnCreateFolder = New Janus.Windows.EditControls.UIButton
        Me.btnImport = New Janus.Windows.EditControls.UIButton
        Me.cbChildReports = New Janus.Windows.EditControls.UICheckBox
        Me.btnExport = New Janus.Windows.EditControls.UIButton
        Me.btnChangeEnv = New Janus.Windows.EditControls.UIButton
        Me.btnUpdateDS = New Janus.Windows.EditControls.UIButton
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox
        Me.cbChildFolders = New Janus.Windows.EditControls.UICheckBox
        Me.btnSecurity = New Janus.Windows.EditControls.UIButton
        Me.btnCsv = New Janus.Windows.EditControls.UIButton
        Me.btnDeleteReport = New Janus.Windows.EditControls.UIButton
        Me.btnAbout = New System.Windows.Forms.Button
        Me.txtURL = New Janus.Windows.GridEX.EditControls.EditBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnHelp = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvFolders
        '
        Me.tvFolders.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tvFolders.CheckBoxes = True
        Me.tvFolders.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvFolders.ImageIndex = 0
        Me.tvFolders.ImageList = Me.ImageList1
        Me.tvFolders.ItemHeight = 16
        Me.tvFolders.Location = New System.Drawing.Point(12, 41)
        Me.tvFolders.Name = "tvFolders"
        Me.tvFolders.SelectedImageIndex = 0
        Me.tvFolders.Size = New System.Drawing.Size(328, 387)
        Me.tvFolders.TabIndex = 2
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "folder.png")
        Me.ImageList1.Images.SetKeyName(1, "filesinglex.ico")
        Me.ImageList1.Images.SetKeyName(2, "HtmlCopyDocument.bmp")
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiGroupBox1.Controls.Add(Me.btnDeleteFolder)
        Me.UiGroupBox1.Controls.Add(Me.btnCreateFolder)
        Me.UiGroupBox1.Controls.Add(Me.btnImport)
        Me.UiGroupBox1.Location = New System.Drawing.Point(346, 41)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(116, 106)
        Me.UiGroupBox1.TabIndex = 1
        Me.UiGroupBox1.Text = "Reports"
        '
        'btnDeleteFolder
        '
        Me.btnDeleteFolder.Enabled = False
        Me.btnDeleteFolder.Location = New System.Drawing.Point(6, 77)
        Me.btnDeleteFolder.Name = "btnDeleteFolder"
        Me.btnDeleteFolder.Size = New System.Drawing.Size(104, 23)
        Me.btnDeleteFolder.TabIndex = 5
        Me.btnDeleteFolder.Text = "Delete"
        '
        'btnCreateFolder
        '
        Me.btnCreateFolder.Enabled = False
        Me.btnCreateFolder.Location = New System.Drawing.Point(6, 48)
        Me.btnCreateFolder.Name = "btnCreateFolder"
        Me.btnCreateFolder.Size = New System.Drawing.Size(104, 23)
        Me.btnCreateFolder.TabIndex = 4
        Me.btnCreateFolder.Text = "New Folder"
        '
        'btnImport
        '
        Me.btnImport.Enabled = False
        Me.btnImport.Location = New System.Drawing.Point(6, 19)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(104, 23)
        Me.btnImport.TabIndex = 3
        Me.btnImport.Text = "Import"
        '
        'cbChildReports
        '
        Me.cbChildReports.Checked = True
        Me.cbChildReports.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbChildReports.Location = New System.Drawing.Point(16, 19)
        Me.cbChildReports.Name = "cbChildReports"
        Me.cbChildReports.Size = New System.Drawing.Size(93, 23)
        Me.cbChildReports.TabIndex = 6
        Me.cbChildReports.Text = "Child Reports"
        '
        'btnExport
        '
        Me.btnExport.Enabled = False
        Me.btnExport.Location = New System.Drawing.Point(6, 70)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(104, 23)
        Me.btnExport.TabIndex = 8
        Me.btnExport.Text = "Export"
        '
        'btnChangeEnv
        '
        Me.btnChangeEnv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChangeEnv.Location = New System.Drawing.Point(346, 12)
        Me.btnChangeEnv.Name = "btnChangeEnv"
        Me.btnChangeEnv.Size = New System.Drawing.Size(116, 23)
        Me.btnChangeEnv.TabIndex = 1
        Me.btnChangeEnv.Text = "Change Environment"
        '
        'btnUpdateDS
        '
        Me.btnUpdateDS.Enabled = False
        Me.btnUpdateDS.Location = New System.Drawing.Point(6, 128)
        Me.btnUpdateDS.Name = "btnUpdateDS"
        Me.btnUpdateDS.Size = New System.Drawing.Size(104, 25)
        Me.btnUpdateDS.TabIndex = 10
        Me.btnUpdateDS.Text = "Update DS"
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiGroupBox2.Controls.Add(Me.cbChildFolders)
        Me.UiGroupBox2.Controls.Add(Me.btnSecurity)
        Me.UiGroupBox2.Controls.Add(Me.btnCsv)
        Me.UiGroupBox2.Controls.Add(Me.btnDeleteReport)
        Me.UiGroupBox2.Controls.Add(Me.btnExport)
        Me.UiGroupBox2.Controls.Add(Me.cbChildReports)
        Me.UiGroupBox2.Controls.Add(Me.btnUpdateDS)
        Me.UiGroupBox2.Location = New System.Drawing.Point(346, 153)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(116, 217)
        Me.UiGroupBox2.TabIndex = 4
        Me.UiGroupBox2.Text = "Data Sources"
        '
        'cbChildFolders
        '
        Me.cbChildFolders.Checked = True
        Me.cbChildFolders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbChildFolders.Location = New System.Drawing.Point(16, 41)
        Me.cbChildFolders.Name = "cbChildFolders"
        Me.cbChildFolders.Size = New System.Drawing.Size(83, 23)
        Me.cbChildFolders.TabIndex = 7
        Me.cbChildFolders.Text = "Sub Folders"
        '
        'btnSecurity
        '
        Me.btnSecurity.Enabled = False
        Me.btnSecurity.Location = New System.Drawing.Point(6, 188)
        Me.btnSecurity.Name = "btnSecurity"
        Me.btnSecurity.Size = New System.Drawing.Size(104, 23)
        Me.btnSecurity.TabIndex = 12
        Me.btnSecurity.Text = "Security"
        '
        'btnCsv
        '
        Me.btnCsv.Enabled = False
        Me.btnCsv.Location = New System.Drawing.Point(6, 99)
        Me.btnCsv.Name = "btnCsv"
        Me.btnCsv.Size = New System.Drawing.Size(104, 23)
        Me.btnCsv.TabIndex = 9
        Me.btnCsv.Text = "Export to CSV"
        '
        'btnDeleteReport
        '
        Me.btnDeleteReport.Enabled = False
        Me.btnDeleteReport.Location = New System.Drawing.Point(6, 159)
        Me.btnDeleteReport.Name = "btnDeleteReport"
        Me.btnDeleteReport.Size = New System.Drawing.Size(104, 23)
        Me.btnDeleteReport.TabIndex = 11
        Me.btnDeleteReport.Text = "Delete"
        '
        'btnAbout
        '
        Me.btnAbout.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAbout.Location = New System.Drawing.Point(352, 405)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(104, 23)
        Me.btnAbout.TabIndex = 14
        Me.btnAbout.Text = "About"
        Me.btnAbout.UseVisualStyleBackColor = True
        '
        'txtURL
        '
        Me.txtURL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtURL.BackColor = System.Drawing.SystemColors.Control
        Me.txtURL.ButtonEnabled = False
        Me.txtURL.ButtonImage = CType(resources.GetObject("txtURL.ButtonImage"), System.Drawing.Image)
        Me.txtURL.ButtonImageSize = New System.Drawing.Size(15, 15)
        Me.txtURL.ButtonStyle = Janus.Windows.GridEX.EditControls.EditButtonStyle.Image
        Me.txtURL.Location = New System.Drawing.Point(12, 14)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.ReadOnly = True
        Me.txtURL.Size = New System.Drawing.Size(328, 23)
        Me.txtURL.TabIndex = 100
        Me.txtURL.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtURL, "Current Reporting Services Server")
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.Location = New System.Drawing.Point(352, 376)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(104, 23)
        Me.btnHelp.TabIndex = 13
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(472, 24)
        Me.MenuStrip1.TabIndex = 101
        Me.MenuStrip1.Text = "MenuStrip1"
        Me.MenuStrip1.Visible = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(115, 20)
        Me.ToolStripMenuItem1.Text = "Emergency Help"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(472, 443)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.btnAbout)
        Me.Controls.Add(Me.UiGroupBox2)
        Me.Controls.Add(Me.btnChangeEnv)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Controls.Add(Me.tvFolders)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(480, 425)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report Explorer 2005"
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents tvFolders As System.Windows.Forms.TreeView
    Protected WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Protected WithEvents btnImport As Janus.Windows.EditControls.UIButton
    Protected WithEvents cbChildReports As Janus.Windows.EditControls.UICheckBox
    Protected WithEvents btnExport As Janus.Windows.EditControls.UIButton
    Protected WithEvents btnChangeEnv As Janus.Windows.EditControls.UIButton
    Protected WithEvents btnCreateFolder As Janus.Windows.EditControls.UIButton
    Protected WithEvents btnUpdateDS As Janus.Windows.EditControls.UIButton
    Protected WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Protected WithEvents btnDeleteFolder As Janus.Windows.EditControls.UIButton
    Protected WithEvents btnDeleteReport As Janus.Windows.EditControls.UIButton
    Protected WithEvents btnCsv As Janus.Windows.EditControls.UIButton
    Protected WithEvents btnAbout As System.Windows.Forms.Button
    Protected WithEvents ImageList1 As System.Windows.Forms.ImageList
    Protected WithEvents btnSecurity As Janus.Windows.EditControls.UIButton
    Protected WithEvents txtURL As Janus.Windows.GridEX.EditControls.EditBox
    Protected WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Protected WithEvents cbChildFolders As Janus.Windows.EditControls.UICheckBox
    Protected WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem

End Class
