''' <summary>
''' Collects a group or user name and a set of role check boxes, and turns them into a report server
''' policy whose role names are the check box captions. The OK button stays disabled until a name is
''' typed and at least one role is checked. Every text or check change re-runs that test. The
''' property setter fills the form from an existing policy by matching each role name against the
''' captions.
''' </summary>
Public Class AddSecurityPolicyForm

    Private Sub EnableOK()
        ' Example: name "DOMAIN\Users" with only Publisher checked enables OK, while an empty name
        ' keeps it disabled whatever is checked.
        btnOK.Enabled = txtGroupName.Text <> "" AndAlso (cbBrowser.Checked Or cbContent.Checked Or _
                                                        cbMyReports.Checked Or cbPublisher.Checked Or cbReportBuilder.Checked)
    End Sub

    Public Property SecurityPolicy() As RS2005.Policy
        Get
            ' Builds a new policy on each read, so later edits to the form never change a policy
            ' returned earlier.
            Dim p As New RS2005.Policy
            p.GroupUserName = txtGroupName.Text
            Dim roles As New List(Of RS2005.Role)
            ' Each checked box adds one role named by its caption, in Browser, Content, MyReports,
            ' Publisher, ReportBuilder order.
            If cbBrowser.Checked Then
                Dim r As New RS2005.Role
                r.Name = cbBrowser.Text
                roles.Add(r)
            End If
            If cbContent.Checked Then
                Dim r As New RS2005.Role
                r.Name = cbContent.Text
                roles.Add(r)
            End If
            If cbMyReports.Checked Then
                Dim r As New RS2005.Role
                r.Name = cbMyReports.Text
                roles.Add(r)
            End If
            If cbPublisher.Checked Then
                Dim r As New RS2005.Role
                r.Name = cbPublisher.Text
                roles.Add(r)
            End If
            If cbReportBuilder.Checked Then
                Dim r As New RS2005.Role
                r.Name = cbReportBuilder.Text
                roles.Add(r)
            End If
            ' With no box checked this gives an empty role array.
            p.Roles = roles.ToArray
            Return p
        End Get
        Set(ByVal value As RS2005.Policy)
            txtGroupName.Text = value.GroupUserName
            ' Roles whose name matches no caption are ignored, and the setter only checks boxes.
            For Each role As RS2005.Role In value.Roles
                Select Case role.Name
                    Case cbBrowser.Text
                        cbBrowser.Checked = True
                    Case cbContent.Text
                        cbContent.Checked = True
                    Case cbMyReports.Text
                        cbMyReports.Checked = True
                    Case cbPublisher.Text
                        cbPublisher.Checked = True
                    Case cbReportBuilder.Text
                        cbReportBuilder.Checked = True
                End Select
            Next
        End Set
    End Property

    Private Sub txtGroupName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGroupName.TextChanged
        EnableOK()
    End Sub

    Private Sub cbBrowser_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbBrowser.CheckedChanged
        EnableOK()
    End Sub

    Private Sub cbContent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbContent.CheckedChanged
        EnableOK()
    End Sub

    Private Sub cbMyReports_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMyReports.CheckedChanged
        EnableOK()
    End Sub

    Private Sub cbPublisher_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPublisher.CheckedChanged
        EnableOK()
    End Sub

    Private Sub cbReportBuilder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbReportBuilder.CheckedChanged
        EnableOK()
    End Sub
End Class
