''' <summary>
''' Edits a report server URL through a combo box that keeps up to ten recent URLs, newest first.
''' Setting URL adds a new entry at the top, or moves an existing one there. On load the top entry
''' is selected. If the dialog closes with OK and the URL names an RSChannel path, the form offers
''' to rewrite it to the matching ReportServer path.
''' </summary>
Public Class ChangeEnvironmentForm

    Public Property URL() As String
        Get
            Return cbURL.Text
        End Get
        Set(ByVal value As String)
            If Not cbURL.Items.Contains(value) Then
                Dim Item As New Janus.Windows.EditControls.UIComboBoxItem(value)
                cbURL.Items.Insert(0, Item)
                ' Inserting an eleventh entry drops the one at index 10, the oldest.
                If cbURL.Items.Count > 10 Then
                    cbURL.Items.RemoveAt(10)
                End If
            Else
                ' Moves the existing entry to the front instead of adding a duplicate.
                Dim Item As Janus.Windows.EditControls.UIComboBoxItem = cbURL.Items(value)
                cbURL.Items.Remove(Item)
                cbURL.Items.Insert(0, Item)
            End If
        End Set
    End Property

    Public ReadOnly Property URLs() As Janus.Windows.EditControls.UIComboBoxItemCollection
        Get
            Return cbURL.Items
        End Get
    End Property

    Private Sub ChangeEnvironmentForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only runs when OK was chosen and the text has an RSChannel segment but no ReportServer
        ' one.
        If DialogResult = Windows.Forms.DialogResult.OK AndAlso Not cbURL.Text.ToUpper.Contains("/REPORTSERVER") AndAlso
            cbURL.Text.ToUpper.Contains("/RSCHANNEL") Then
            Dim start As Integer = cbURL.Text.ToUpper.IndexOf("/RSCHANNEL")
            ' The next slash after the marker ends the segment, and anything past it is dropped.
            Dim last As Integer = cbURL.Text.IndexOf("/", start + 1)
            If last < 0 Then
                last = cbURL.Text.Length
            End If
            Dim newText As String = cbURL.Text.Substring(0, start) & "/ReportServer" & cbURL.Text.Substring(start + 10, last - (start + 10))
            If MessageBox.Display("You have specified a RSChannel function of " & cbURL.Text _
                                                & ", but the underlying report server function appears to be " & newText & ".  Do you wish to change this value?",
                                                "RS Channel Function Found", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question, Windows.Forms.MessageBoxDefaultButton.Button2, "", False) = Windows.Forms.DialogResult.Yes Then
                ' Only a Yes answer replaces the text, and the dialog still closes with OK either
                ' way.
                cbURL.Text = newText
            End If
        End If
    End Sub

    Private Sub ChangeEnvironmentForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If cbURL.Items.Count > 0 Then
            ' Index 0 is the most recently used URL, because the URL setter inserts at the front.
            cbURL.SelectedIndex = 0
        End If
    End Sub

    Private Sub cbURL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbURL.TextChanged
        btnOK.Enabled = cbURL.Text <> ""
    End Sub
End Class
