<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateSecurityForm
    Inherits Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lvPolicies = New System.Windows.Forms.ListView
        Me.chGroupUserName = New System.Windows.Forms.ColumnHeader
        Me.chRoles = New System.Windows.Forms.ColumnHeader
        Me.btnAdd = New Janus.Windows.EditControls.UIButton
        Me.btnEdit = New Janus.Windows.EditControls.UIButton
        Me.btnRemove = New Janus.Windows.EditControls.UIButton
        Me.cbInherit = New Janus.Windows.EditControls.UICheckBox
        Me.btnOK = New Janus.Windows.EditControls.UIButton
        Me.btnCancel = New Janus.Windows.EditControls.UIButton
        Me.SuspendLayout()
        '
        'lvPolicies
        '
        Me.lvPolicies.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chGroupUserName, Me.chRoles})
        Me.lvPolicies.FullRowSelect = True
        Me.lvPolicies.HideSelection = False
        Me.lvPolicies.Location = New System.Drawing.Point(12, 12)
        Me.lvPolicies.MultiSelect = False
        Me.lvPolicies.Name = "lvPolicies"
        Me.lvPolicies.Size = New System.Drawing.Size(360, 180)
        Me.lvPolicies.TabIndex = 0
        Me.lvPolicies.View = System.Windows.Forms.View.Details
        '
        'chGroupUserName
        '
        Me.chGroupUserName.Text = "Group or User"
        Me.chGroupUserName.Width = 150
        '
        'chRoles
        '
        Me.chRoles.Text = "Roles"
        Me.chRoles.Width = 200
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(378, 12)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "Add"
        '
        'btnEdit
        '
        Me.btnEdit.Enabled = False
        Me.btnEdit.Location = New System.Drawing.Point(378, 41)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(75, 23)
        Me.btnEdit.TabIndex = 2
        Me.btnEdit.Text = "Edit"
        '
        'btnRemove
        '
        Me.btnRemove.Enabled = False
        Me.btnRemove.Location = New System.Drawing.Point(378, 70)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(75, 23)
        Me.btnRemove.TabIndex = 3
        Me.btnRemove.Text = "Remove"
        '
        'cbInherit
        '
        Me.cbInherit.Location = New System.Drawing.Point(12, 198)
        Me.cbInherit.Name = "cbInherit"
        Me.cbInherit.Size = New System.Drawing.Size(250, 23)
        Me.cbInherit.TabIndex = 4
        Me.cbInherit.Text = "Inherit security from the parent folder"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(297, 230)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(378, 230)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'UpdateSecurityForm
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(465, 265)
        Me.Controls.Add(Me.lvPolicies)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.cbInherit)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UpdateSecurityForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Update Security"
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents lvPolicies As System.Windows.Forms.ListView
    Protected WithEvents chGroupUserName As System.Windows.Forms.ColumnHeader
    Protected WithEvents chRoles As System.Windows.Forms.ColumnHeader
    Protected WithEvents btnAdd As Janus.Windows.EditControls.UIButton
    Protected WithEvents btnEdit As Janus.Windows.EditControls.UIButton
    Protected WithEvents btnRemove As Janus.Windows.EditControls.UIButton
    Protected WithEvents cbInherit As Janus.Windows.EditControls.UICheckBox
    Protected WithEvents btnOK As Janus.Windows.EditControls.UIButton
    Protected WithEvents btnCancel As Janus.Windows.EditControls.UIButton

End Class
