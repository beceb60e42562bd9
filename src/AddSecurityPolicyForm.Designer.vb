<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddSecurityPolicyForm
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
        Me.btnOK = New Janus.Windows.EditControls.UIButton
        Me.btnCancel = New Janus.Windows.EditControls.UIButton
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox
        Me.txtGroupName = New Janus.Windows.GridEX.EditControls.EditBox
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox
        Me.cbReportBuilder = New Janus.Windows.EditControls.UICheckBox
        Me.cbPublisher = New Janus.Windows.EditControls.UICheckBox
        Me.cbMyReports = New Janus.Windows.EditControls.UICheckBox
        Me.cbContent = New Janus.Windows.EditControls.UICheckBox
        Me.cbBrowser = New Janus.Windows.EditControls.UICheckBox
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Enabled = False
        Me.btnOK.Location = New System.Drawing.Point(67, 250)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(148, 250)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiGroupBox1.Controls.Add(Me.txtGroupName)
        Me.UiGroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(211, 52)
        Me.UiGroupBox1.TabIndex = 0
        Me.UiGroupBox1.Text = "Name:"
        '
        'txtGroupName
        '
        Me.txtGroupName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGroupName.Location = New System.Drawing.Point(6, 19)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(199, 20)
        Me.txtGroupName.TabIndex = 0
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.UiGroupBox2.Controls.Add(Me.cbReportBuilder)
        Me.UiGroupBox2.Controls.Add(Me.cbPublisher)
        Me.UiGroupBox2.Controls.Add(Me.cbMyReports)
        Me.UiGroupBox2.Controls.Add(Me.cbContent)
        Me.UiGroupBox2.Controls.Add(Me.cbBrowser)
        Me.UiGroupBox2.Location = New System.Drawing.Point(12, 70)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(211, 165)
        Me.UiGroupBox2.TabIndex = 1
        Me.UiGroupBox2.Text = "Roles"
        '
        'cbReportBuilder
        '
        Me.cbReportBuilder.Location = New System.Drawing.Point(6, 135)
        Me.cbReportBuilder.Name = "cbReportBuilder"
        Me.cbReportBuilder.Size = New System.Drawing.Size(104, 23)
        Me.cbReportBuilder.TabIndex = 5
        Me.cbReportBuilder.Text = "Report Builder"
        '
        'cbPublisher
        '
        Me.cbPublisher.Location = New System.Drawing.Point(6, 106)
        Me.cbPublisher.Name = "cbPublisher"
        Me.cbPublisher.Size = New System.Drawing.Size(104, 23)
        Me.cbPublisher.TabIndex = 4
        Me.cbPublisher.Text = "Publisher"
        '
        'cbMyReports
        '
        Me.cbMyReports.Location = New System.Drawing.Point(6, 77)
        Me.cbMyReports.Name = "cbMyReports"
        Me.cbMyReports.Size = New System.Drawing.Size(104, 23)
        Me.cbMyReports.TabIndex = 3
        Me.cbMyReports.Text = "My Reports"
        '
        'cbContent
        '
        Me.cbContent.Location = New System.Drawing.Point(6, 48)
        Me.cbContent.Name = "cbContent"
        Me.cbContent.Size = New System.Drawing.Size(104, 23)
        Me.cbContent.TabIndex = 2
        Me.cbContent.Text = "Content Manager"
        '
        'cbBrowser
        '
        Me.cbBrowser.Location = New System.Drawing.Point(6, 19)
        Me.cbBrowser.Name = "cbBrowser"
        Me.cbBrowser.Size = New System.Drawing.Size(104, 23)
        Me.cbBrowser.TabIndex = 1
        Me.cbBrowser.Text = "Browser"
        '
        'AddSecurityPolicyForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(235, 285)
        Me.Controls.Add(Me.UiGroupBox2)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Name = "AddSecurityPolicyForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Security Policy"
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.UiGroupBox1.PerformLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents btnOK As Janus.Windows.EditControls.UIButton
    Protected WithEvents btnCancel As Janus.Windows.EditControls.UIButton
    Protected WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Protected WithEvents txtGroupName As Janus.Windows.GridEX.EditControls.EditBox
    Protected WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Protected WithEvents cbReportBuilder As Janus.Windows.EditControls.UICheckBox
    Protected WithEvents cbPublisher As Janus.Windows.EditControls.UICheckBox
    Protected WithEvents cbMyReports As Janus.Windows.EditControls.UICheckBox
    Protected WithEvents cbContent As Janus.Windows.EditControls.UICheckBox
    Protected WithEvents cbBrowser As Janus.Windows.EditControls.UICheckBox
End Class
