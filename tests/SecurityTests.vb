''' <summary>
''' Tests the security dialogs and MainForm's private policy code against a local server holding one
''' folder with one report. Policy builds a policy from a name and role names, and Described
''' flattens policy lists into text so whole lists compare as one string. The dialog test queues the
''' security dialog and two policy dialogs in the order they open: one adds a policy and one only
''' views it. The other tests call UpdateSecurity and ComparePolicies by reflection.
''' </summary>
Public Class SecurityTests

    Private Shared Function Policy(ByVal name As String, ByVal ParamArray roles As String()) As RS2005.Policy
        Return New RS2005.Policy With {.GroupUserName = name, .Roles = roles.Select(Function(role) New RS2005.Role With {.Name = role}).ToArray()}
    End Function

    Private Shared Function Described(ByVal policies As RS2005.Policy()) As String
        ' For example, A with Browser and Publisher plus B with Browser gives
        ' "A=Browser+Publisher;B=Browser".
        Return String.Join(";", policies.Select(Function(p) p.GroupUserName & "=" & String.Join("+", p.Roles.Select(Function(r) r.Name))))
    End Function

    Private Shared Function LoadedForm(ByRef url As String) As MainForm
        url = StartServer()
        Proxy(url).CreateFolder("Sales", "/", Nothing)
        Proxy(url).CreateReport("Monthly", "/Sales", False, Rdl("Main"), Nothing)
        Dim form As MainForm = OpenMainForm()
        ChangeEnvironment(form, url)
        Return form
    End Function

    <Fact>
    Public Sub AddedPolicyIsSetOnTheCheckedFolderAndItsCheckedChildInherits()
        Dim url As String = Nothing
        Dim form As MainForm = LoadedForm(url)
        Node(form, "Sales").Checked = True
        Dim listed As String = ""
        Dim edited As String = ""
        Answer("UpdateSecurityForm", Sub(dialog)
                                         Dim list As ListView = CType([Get](dialog, "lvPolicies"), ListView)
                                         ' Before any change the list shows one entry, the
                                         ' administrators' role.
                                         listed = String.Join(";", list.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text & "=" & item.SubItems(1).Text))
                                         CType([Get](dialog, "cbInherit"), CheckBox).Checked = False
                                         Click(dialog, "btnAdd")
                                         ' Index 1 is the policy just added, after the
                                         ' administrators at index 0; editing it uses the second
                                         ' policy answer, which records the ticked roles and
                                         ' cancels.
                                         list.Items(1).Selected = True
                                         Click(dialog, "btnEdit")
                                         Click(dialog, "btnOK")
                                     End Sub)
        Answer("AddSecurityPolicyForm", Sub(dialog)
                                            CType([Get](dialog, "txtGroupName"), Control).Text = "CORP\analyst"
                                            CType([Get](dialog, "cbPublisher"), CheckBox).Checked = True
                                            CType([Get](dialog, "cbBrowser"), CheckBox).Checked = True
                                            Click(dialog, "btnOK")
                                        End Sub)
        Answer("AddSecurityPolicyForm", Sub(dialog)
                                            edited = String.Join(",", {"cbBrowser", "cbContent", "cbMyReports", "cbPublisher", "cbReportBuilder"}.Where(Function(box) CType([Get](dialog, box), CheckBox).Checked))
                                            Click(dialog, "btnCancel")
                                        End Sub)
        AnswerMessage(DialogResult.OK)
        Click(form, "btnSecurity")
        AssertAllAnswered()
        Assert.Equal("BUILTIN\Administrators=Content Manager", listed)
        Assert.Equal("cbBrowser,cbPublisher", edited)
        Dim inheriting As Boolean = True
        Assert.Equal("BUILTIN\Administrators=Content Manager;CORP\analyst=Browser+Publisher", Described(Proxy(url).GetPolicies("/Sales", inheriting)))
        Assert.False(inheriting)
        ' The folder now keeps its own list (inheriting False), and the checked report inherits
        ' the same list.
        Assert.Equal("BUILTIN\Administrators=Content Manager;CORP\analyst=Browser+Publisher", Described(Proxy(url).GetPolicies("/Sales/Monthly", inheriting)))
        Assert.True(inheriting)
        form.Close()
    End Sub

    <Fact>
    Public Sub UpdateSecuritySetsOrInheritsAndTheRootCannotInherit()
        Dim url As String = Nothing
        Dim form As MainForm = LoadedForm(url)
        Dim nodes As TreeNodeCollection = CType([Get](form, "tvFolders"), TreeView).Nodes
        Node(form, "Sales", "Monthly").Checked = True
        ' False sets the given policy on the checked report itself rather than inheriting.
        [Call](form, "UpdateSecurity", nodes, {Policy("CORP\one", "Browser")}, False)
        Dim inheriting As Boolean = True
        Assert.Equal("CORP\one=Browser", Described(Proxy(url).GetPolicies("/Sales/Monthly", inheriting)))
        Assert.False(inheriting)
        ' True makes the report inherit again, so it shows the folder's policies, which are still
        ' the default.
        [Call](form, "UpdateSecurity", nodes, {Policy("CORP\two", "Browser")}, True)
        Assert.Equal("BUILTIN\Administrators=Content Manager", Described(Proxy(url).GetPolicies("/Sales/Monthly", inheriting)))
        Assert.True(inheriting)
        Node(form).Checked = True
        ' With the root checked, the same call reaches the root, which the server refuses with
        ' this message.
        Dim refused As Exception = Assert.ThrowsAny(Of Exception)(Function() [Call](form, "UpdateSecurity", nodes, {Policy("CORP\two", "Browser")}, True))
        Assert.Equal("The root folder cannot inherit security from a parent folder.", refused.Message)
        form.Close()
    End Sub

    <Fact>
    Public Sub ComparePoliciesComparesCountsNamesAndRoles()
        Dim form As New MainForm()
        Dim same As Func(Of RS2005.Policy(), RS2005.Policy(), Boolean) = Function(a, b) CBool([Call](form, "ComparePolicies", a, b))
        ' Lists are equal only with the same count, names and roles; each later case changes
        ' exactly one of these.
        Assert.True(same({Policy("A", "Browser", "Publisher")}, {Policy("A", "Browser", "Publisher")}))
        Assert.False(same({Policy("A", "Browser")}, {Policy("A", "Browser"), Policy("B", "Browser")}))
        Assert.False(same({Policy("A", "Browser")}, {Policy("B", "Browser")}))
        Assert.False(same({Policy("A", "Browser")}, {Policy("A", "Browser", "Publisher")}))
        Assert.False(same({Policy("A", "Browser")}, {Policy("A", "Publisher")}))
        form.Dispose()
    End Sub

End Class
