''' <summary>
''' Edits a list of security policies, each a group or user name with its roles, together with an
''' inherit checkbox. The SecurityPolicies setter fills the list view with one row per policy and
''' keeps the policy in the row's Tag. The getter rebuilds the array from those Tags, so the caller
''' reads back whatever the add, edit and remove buttons left there. Add and edit open
''' AddSecurityPolicyForm and change the list only when that form returns OK.
''' </summary>
Public Class UpdateSecurityForm

    ''' <summary>
    ''' The policies listed, in their order. Each list item holds its policy in its Tag.
    ''' </summary>
    Public Property SecurityPolicies() As RS2005.Policy()
        Get
            Dim policies As New List(Of RS2005.Policy)
            For Each item As ListViewItem In lvPolicies.Items
                policies.Add(CType(item.Tag, RS2005.Policy))
            Next
            Return policies.ToArray()
        End Get
        Set(ByVal value As RS2005.Policy())
            lvPolicies.Items.Clear()
            ' The value must not be Nothing, since For Each over Nothing throws a
            ' NullReferenceException.
            For Each policy As RS2005.Policy In value
                lvPolicies.Items.Add(PolicyItem(policy))
            Next
        End Set
    End Property

    Public Property InheritSecurity() As Boolean
        Get
            Return cbInherit.Checked
        End Get
        Set(ByVal value As Boolean)
            cbInherit.Checked = value
        End Set
    End Property

    ' A list item showing the user or group and its roles.
    Private Function PolicyItem(ByVal policy As RS2005.Policy) As ListViewItem
        ' Roles are joined with commas: roles Browser and Publisher show as "Browser, Publisher".
        ' Roles must not be Nothing, because Array.ConvertAll throws on a null array.
        Dim roleNames As String() = Array.ConvertAll(policy.Roles, Function(role As RS2005.Role) role.Name)
        Dim item As New ListViewItem(New String() {policy.GroupUserName, String.Join(", ", roleNames)})
        item.Tag = policy
        Return item
    End Function

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim frm As New AddSecurityPolicyForm
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            lvPolicies.Items.Add(PolicyItem(frm.SecurityPolicy))
        End If
    End Sub

    ''' <summary>
    ''' Also handles ItemActivate, so activating a row edits it just as the Edit button does.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, lvPolicies.ItemActivate
        If lvPolicies.SelectedItems.Count = 0 Then
            Return
        End If
        Dim item As ListViewItem = lvPolicies.SelectedItems(0)
        Dim frm As New AddSecurityPolicyForm
        frm.SecurityPolicy = CType(item.Tag, RS2005.Policy)
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Replacing the row at its own index keeps the policy in the same place, so the getter
            ' returns the array in the order it had.
            lvPolicies.Items(item.Index) = PolicyItem(frm.SecurityPolicy)
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If lvPolicies.SelectedItems.Count > 0 Then
            lvPolicies.SelectedItems(0).Remove()
        End If
    End Sub

    Private Sub lvPolicies_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvPolicies.SelectedIndexChanged
        btnEdit.Enabled = lvPolicies.SelectedItems.Count > 0
        btnRemove.Enabled = btnEdit.Enabled
    End Sub

End Class
