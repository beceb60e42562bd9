<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateDataSourceForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdateDataSourceForm))
        Me.tvDataSources = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.rbShared = New Janus.Windows.EditControls.UIRadioButton()
        Me.rbCustom = New Janus.Windows.EditControls.UIRadioButton()
        Me.txtDataSource = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.btnNewDatasource = New Janus.Windows.EditControls.UIButton()
        Me.btnOK = New Janus.Windows.EditControls.UIButton()
        Me.btnCancel = New Janus.Windows.EditControls.UIButton()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvDataSources
        '
        Me.tvDataSources.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvDataSources.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvDataSources.ImageIndex = 0
        Me.tvDataSources.ImageList = Me.ImageList1
        Me.tvDataSources.Location = New System.Drawing.Point(134, 19)
        Me.tvDataSources.Name = "tvDataSources"
        Me.tvDataSources.SelectedImageIndex = 0
        Me.tvDataSources.Size = New System.Drawing.Size(414, 117)
        Me.tvDataSources.TabIndex = 1
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "DataSource.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Folder.bmp")
        Me.ImageList1.Images.SetKeyName(2, "DatasourceFile.bmp")
        '
        'rbShared
        '
        Me.rbShared.Checked = True
        Me.rbShared.Location = New System.Drawing.Point(6, 19)
        Me.rbShared.Name = "rbShared"
        Me.rbShared.Size = New System.Drawing.Size(117, 23)
        Me.rbShared.TabIndex = 0
        Me.rbShared.TabStop = True
        Me.rbShared.Text = "Shared Data Source:"
        '
        'rbCustom
        '
        Me.rbCustom.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.rbCustom.Location = New System.Drawing.Point(6, 145)
        Me.rbCustom.Name = "rbCustom"
        Me.rbCustom.Size = New System.Drawing.Size(122, 23)
        Me.rbCustom.TabIndex = 3
        Me.rbCustom.Text = "Custom Data Source:"
        '
        'txtDataSource
        '
        Me.txtDataSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right) Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.txtDataSource.Enabled = False
        Me.txtDataSource.Location = New System.Drawing.Point(134, 145)
        Me.txtDataSource.Multiline = True
        Me.txtDataSource.Name = "txtDataSource"
        Me.txtDataSource.Size = New System.Drawing.Size(414, 77)
        Me.txtDataSource.TabIndex = 4
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiGroupBox1.Controls.Add(Me.btnNewDatasource)
        Me.UiGroupBox1.Controls.Add(Me.txtDataSource)
        Me.UiGroupBox1.Controls.Add(Me.rbShared)
        Me.UiGroupBox1.Controls.Add(Me.rbCustom)
        Me.UiGroupBox1.Controls.Add(Me.tvDataSources)
        Me.UiGroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(561, 236)
        Me.UiGroupBox1.TabIndex = 4
        Me.UiGroupBox1.Text = "Data Source"
        '
        'btnNewDatasource
        '
        Me.btnNewDatasource.Enabled = False
        Me.btnNewDatasource.Location = New System.Drawing.Point(22, 48)
        Me.btnNewDatasource.Name = "btnNewDatasource"
        Me.btnNewDatasource.Size = New System.Drawing.Size(101, 23)
        Me.btnNewDatasource.TabIndex = 2
        Me.btnNewDatasource.Text = "New Datasource"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Enabled = False
        Me.btnOK.Location = New System.Drawing.Point(404, 254)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(485, 254)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'UpdateDataSourceForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(592, 286)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.MinimumSize = New System.Drawing.Size(600, 320)
        Me.Name = "UpdateDataSourceForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Update Rerport Datasoure"
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.UiGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents tvDataSources As System.Windows.Forms.TreeView
    Protected WithEvents rbShared As Janus.Windows.EditControls.UIRadioButton
    Protected WithEvents rbCustom As Janus.Windows.EditControls.UIRadioButton
    Protected WithEvents txtDataSource As Janus.Windows.GridEX.EditControls.EditBox
    Protected WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Protected WithEvents btnOK As Janus.Windows.EditControls.UIButton
    Protected WithEvents btnCancel As Janus.Windows.EditControls.UIButton
    Protected WithEvents btnNewDatasource As Janus.Windows.EditControls.UIButton
    Protected WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
