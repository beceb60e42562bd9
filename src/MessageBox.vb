''' <summary>
''' A form that stands in for the standard message box and adds an expandable detail text, an
''' optional "don't ask me again" check box and custom prompt styling. Display creates the form,
''' fills in the prompt, caption, buttons, icon, default button and detail, then sizes it, shows it
''' modally and disposes it. ResizeLayout positions every control relative to the icon and the
''' prompt label and then sizes the form, so content and the detail flag must be set before it runs.
''' The detail toggle button flips the detail flag and lays the form out again, using FormWidth and
''' FormHeight when a height has been set.
''' </summary>
Friend Class MessageBox
#Region " Private fields "
    Private mShowDetail As Boolean = False
    Private mFormHeight As Integer
    Private mFormWidth As Integer
    Private mCanDisplayDontAskMeAgain As Boolean = False
    Private mBold As Boolean = False
    Private mColor As String
#End Region

#Region " Public static methods "
    Public Shared Function Display(ByVal text As String, Optional ByVal caption As String = "Error", Optional ByVal buttons As System.Windows.Forms.MessageBoxButtons = System.Windows.Forms.MessageBoxButtons.OK, Optional ByVal icon As System.Windows.Forms.MessageBoxIcon = System.Windows.Forms.MessageBoxIcon.Information, Optional ByVal defaultButton As System.Windows.Forms.MessageBoxDefaultButton = System.Windows.Forms.MessageBoxDefaultButton.Button1, Optional ByVal detail As String = "", Optional ByVal showDetail As Boolean = False) As System.Windows.Forms.DialogResult
        Dim box As New MessageBox
        Dim dr As System.Windows.Forms.DialogResult

        With box
            .Prompt = text
            .Text = caption
            .SetButtons(buttons)
            .SetIcon(icon)

            ' A default button of -1 skips the default-button step, so no accept button is
            ' assigned.
            If defaultButton <> -1 Then
                .SetDefaultButton(defaultButton)
            End If

            .DetailText = detail
            .ShowDetail = showDetail

            ' Layout has to come after all content is set, because it measures the prompt label
            ' and reads the detail flag.
            .ResizeLayout()

            dr = .ShowDialog()
        End With
        ' The result is captured before disposal, so the form is released even though its dialog
        ' result is still returned.
        box.Dispose()

        Return dr
    End Function
#End Region

#Region " Construction "
    Friend Sub New()
        'This is needed for the windows form designer
        InitializeComponent()

        'Performs initialization of the form
        ResizeLayout()
    End Sub
#End Region

#Region " Public properties "

    Friend Property DetailText() As String
        Get
            Return txtDetail.Text
        End Get
        Set(ByVal theValue As String)
            ' The toggle button is shown only when there is detail text; Len of Nothing is 0, so
            ' Nothing also hides it.
            btnShowHideDetail.Visible = Len(theValue) > 0

            txtDetail.Text = theValue
        End Set
    End Property

    Friend Property Prompt() As String
        Get
            Return lblPrompt.Text
        End Get
        Set(ByVal theValue As String)
            lblPrompt.Text = theValue
        End Set
    End Property

    ''' <summary>
    ''' Setting this does not re-lay the form out; it takes effect on the next ResizeLayout.
    ''' </summary>
    Friend Property ShowDetail() As Boolean
        Get
            Return mShowDetail
        End Get
        Set(ByVal theValue As Boolean)
            mShowDetail = theValue
        End Set
    End Property

    ''' <summary>
    ''' Read only by the detail toggle, which passes it to ResizeLayout when FormHeight is above
    ''' zero.
    ''' </summary>
    Friend Property FormWidth() As Integer
        Get
            Return mFormWidth
        End Get
        Set(ByVal theValue As Integer)
            mFormWidth = theValue
        End Set
    End Property

    ''' <summary>
    ''' Zero or less makes the detail toggle fall back to automatic sizing.
    ''' </summary>
    Friend Property FormHeight() As Integer
        Get
            Return mFormHeight
        End Get
        Set(ByVal theValue As Integer)
            mFormHeight = theValue
        End Set
    End Property

    ''' <summary>
    ''' Only True has an effect; False leaves the current font and colour unchanged.
    ''' </summary>
    Friend WriteOnly Property SetBoldRedMessageText() As Boolean
        Set(ByVal theValue As Boolean)
            If theValue Then
                If Not lblPrompt Is Nothing Then
                    lblPrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                    lblPrompt.ForeColor = System.Drawing.Color.Red
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Applies the Bold and Color properties, so set both first; Color must be a string
    ''' ColorConverter can parse, such as "Red" or "#FF0000".
    ''' </summary>
    Friend Sub SetBoldColorMessageText()
        If mBold Then
            lblPrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Else
            lblPrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        End If
        Dim converter As New System.Drawing.ColorConverter

        ' ConvertFrom returns an Object, which is converted to Color implicitly on assignment.
        Me.lblPrompt.ForeColor = converter.ConvertFrom(mColor)
    End Sub

    Friend Property Color() As String
        Get
            Return mColor
        End Get
        Set(ByVal theValue As String)
            mColor = theValue
        End Set
    End Property

    Friend Property Bold() As Boolean
        Get
            Return mBold
        End Get
        Set(ByVal theValue As Boolean)
            mBold = theValue
        End Set
    End Property

    ''' <summary>
    ''' ResizeLayout reads this to place the check box and push the detail box down, so set it
    ''' before layout.
    ''' </summary>
    Friend Property DisplayDontAskMeAgain() As Boolean
        Get
            Return mCanDisplayDontAskMeAgain
        End Get
        Set(ByVal theValue As Boolean)
            mCanDisplayDontAskMeAgain = theValue
            chkDontAskMeAgain.Visible = theValue
        End Set
    End Property
    Friend Property DontAskMeAgain() As Boolean
        Get
            Return Me.chkDontAskMeAgain.Checked
        End Get
        Set(ByVal theValue As Boolean)
            chkDontAskMeAgain.Checked = theValue
        End Set
    End Property

    Friend Property DontAskMeAgainText() As String
        Get
            Return chkDontAskMeAgain.Text
        End Get
        Set(ByVal value As String)
            chkDontAskMeAgain.Text = value
        End Set
    End Property

#End Region

#Region " Protected methods "
    ''' <summary>
    ''' Returns the form to its defaults so it can be reused: one OK button, no icon, no caption,
    ''' prompt or detail, and the detail hidden. Clearing DetailText also hides the toggle button.
    ''' </summary>
    Protected Friend Sub Reset()
        btn1.HighlightActiveButton = False
        btn2.HighlightActiveButton = False
        btn3.HighlightActiveButton = False
        Me.Text = String.Empty
        Me.AcceptButton = Nothing
        Me.CancelButton = Nothing
        Me.DetailText = String.Empty
        Me.Prompt = String.Empty

        Me.SetButtons(System.Windows.Forms.MessageBoxButtons.OK)
        Me.SetIcon(System.Windows.Forms.MessageBoxIcon.None)

        mShowDetail = False

        Me.ResizeLayout()
        Me.ActiveControl = lblPrompt
    End Sub

    ''' <summary>
    ''' A width or height of zero or less is treated as not given, and the missing dimension is
    ''' computed from the content.
    ''' </summary>
    Friend Sub ResizeLayout(Optional ByVal width As Integer = 0, Optional ByVal height As Integer = 0)
        Dim contentBottom As Integer = Me.MessageBoxIcon.Top + MessageBoxIcon.Height
        Dim clientWidth As Integer

        ' The prompt starts 12 px right of the icon, or at 12 when there is no image, and is
        ' centred vertically on the icon unless it is taller. Example: icon Left 12, Width 32,
        ' Height 32 and prompt Height 13 give x = 12 + 32 + 12 = 56 and y = 16 - 6 + 12 = 22.
        lblPrompt.Location = New System.Drawing.Point(CInt(IIf(MessageBoxIcon.Image Is Nothing, 0, MessageBoxIcon.Left + MessageBoxIcon.Width)) + 12, CInt(IIf(lblPrompt.Height > MessageBoxIcon.Height, 0, MessageBoxIcon.Height \ 2 - lblPrompt.Height \ 2)) + 12)
        ' Starts from the prompt's right edge without the left margin; 24 px of margins are added
        ' back later.
        clientWidth = lblPrompt.Left + lblPrompt.Width - 12

        ' contentBottom becomes whichever bottom is lower, the icon's or the prompt's.
        If contentBottom < lblPrompt.Top + lblPrompt.Height Then
            contentBottom = lblPrompt.Top + lblPrompt.Height
        End If

        ' The toggle button's image depends on the detail flag, so it is refreshed on every
        ' layout.
        btnShowHideDetail.ImageIndex = IIf(mShowDetail, 9, 8)
        ' The button row sits 12 px below the content, with the toggle button 3 px lower to line
        ' up with it.
        FlowLayoutPanel.Top = contentBottom + 12
        btnShowHideDetail.Top = FlowLayoutPanel.Top + 3

        ' When the check box shows, it sits under the toggle button, and the detail box moves down
        ' by the check box's height.
        If Me.DisplayDontAskMeAgain Then
            chkDontAskMeAgain.Top = btnShowHideDetail.Bottom + 5
            txtDetail.Top = FlowLayoutPanel.Top + FlowLayoutPanel.Height + chkDontAskMeAgain.Height + 6
        Else
            txtDetail.Top = FlowLayoutPanel.Top + FlowLayoutPanel.Height + 6
        End If

        ' Widens the content area if the toggle button, a 6 px gap and the button row need more
        ' room than the prompt.
        If clientWidth < btnShowHideDetail.Left + btnShowHideDetail.Width + 6 + FlowLayoutPanel.Width Then
            clientWidth = btnShowHideDetail.Left + btnShowHideDetail.Width + 6 + FlowLayoutPanel.Width
        End If

        clientWidth = clientWidth + 24

        ' The natural height ends 8 px below the detail box when the detail is shown, otherwise 4
        ' px below where it would start, which hides it; the caption and border height are then
        ' added.
        If width <= 0 OrElse height <= 0 Then
            Me.Size = New System.Drawing.Size(clientWidth + SystemInformation.Border3DSize.Width * 2, CInt(IIf(mShowDetail, txtDetail.Top + txtDetail.Height + 8, txtDetail.Top + 4)) + SystemInformation.CaptionHeight + SystemInformation.Border3DSize.Height)

            ' A height given alone replaces the natural height, and anchoring the detail box to
            ' the bottom lets it stretch with the form. That height is used only while the detail
            ' is shown.
            If width <= 0 AndAlso height > 0 Then
                txtDetail.Anchor = txtDetail.Anchor Or System.Windows.Forms.AnchorStyles.Bottom
                Me.Height = CInt(IIf(mShowDetail, height, txtDetail.Top + 4)) + SystemInformation.CaptionHeight + SystemInformation.Border3DSize.Height
            ElseIf width > 0 AndAlso height <= 0 Then
                Me.Width = width
            End If
        Else
            ' Both dimensions given: the width is used as is, and the height follows the same rule
            ' as the height-only case.
            txtDetail.Anchor = txtDetail.Anchor Or System.Windows.Forms.AnchorStyles.Bottom
            Me.Width = width
            Me.Height = CInt(IIf(mShowDetail, height, txtDetail.Top + 4)) + SystemInformation.CaptionHeight + SystemInformation.Border3DSize.Height
        End If
    End Sub

    ''' <summary>
    ''' Each of the three slots is filled in its own pass. All slots are hidden first, so a slot
    ''' that no case matches stays hidden. For example, YesNoCancel gives Yes, No and Cancel, and
    ''' OKCancel gives OK and Cancel.
    ''' </summary>
    Protected Friend Sub SetButtons(ByVal buttons As System.Windows.Forms.MessageBoxButtons)
        Me.btn1.Visible = False
        Me.btn2.Visible = False
        Me.btn3.Visible = False

        Select Case buttons
            Case System.Windows.Forms.MessageBoxButtons.AbortRetryIgnore
                btn1.Text = "&Abort"
                btn1.DialogResult = System.Windows.Forms.DialogResult.Abort
                btn1.Visible = True

            Case System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxButtons.OKCancel
                btn1.Text = "&OK"
                btn1.DialogResult = System.Windows.Forms.DialogResult.OK
                btn1.Visible = True

            Case System.Windows.Forms.MessageBoxButtons.RetryCancel
                btn1.Text = "&Retry"
                btn1.DialogResult = System.Windows.Forms.DialogResult.Retry
                btn1.Visible = True

            Case System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxButtons.YesNoCancel
                btn1.Text = "&Yes"
                btn1.DialogResult = System.Windows.Forms.DialogResult.Yes
                btn1.Visible = True
        End Select

        Select Case buttons
            Case System.Windows.Forms.MessageBoxButtons.AbortRetryIgnore
                btn2.Text = "&Retry"
                btn2.DialogResult = System.Windows.Forms.DialogResult.Retry
                btn2.Visible = True

            Case System.Windows.Forms.MessageBoxButtons.RetryCancel, System.Windows.Forms.MessageBoxButtons.OKCancel
                btn2.Text = "&Cancel"
                btn2.DialogResult = System.Windows.Forms.DialogResult.Cancel
                btn2.Visible = True
                ' CancelButton is assigned only by the variants that offer a Cancel choice.
                Me.CancelButton = btn2

            Case System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxButtons.YesNoCancel
                btn2.Text = "&No"
                btn2.DialogResult = System.Windows.Forms.DialogResult.No
                btn2.Visible = True
        End Select

        Select Case buttons
            Case System.Windows.Forms.MessageBoxButtons.AbortRetryIgnore
                btn3.Text = "&Ignore"
                btn3.DialogResult = System.Windows.Forms.DialogResult.Ignore
                btn3.Visible = True

            Case System.Windows.Forms.MessageBoxButtons.YesNoCancel
                btn3.Text = "&Cancel"
                btn3.DialogResult = System.Windows.Forms.DialogResult.Cancel
                btn3.Visible = True
                Me.CancelButton = btn3
        End Select
    End Sub

    Protected Friend Sub SetDefaultButton(ByVal defaultButton As System.Windows.Forms.MessageBoxDefaultButton)
        ' AcceptButton is converted implicitly to the button type; its highlight is cleared so
        ' that only the new default stays highlighted.
        Dim btn As Janus.Windows.EditControls.UIButton = AcceptButton
        Dim btnAccept As Janus.Windows.EditControls.UIButton

        If btn IsNot Nothing Then btn.HighlightActiveButton = False
        btnAccept = Nothing

        ' A value outside Button1 to Button3 leaves btnAccept as Nothing, which clears both the
        ' accept button and the focused control.
        Select Case defaultButton
            Case System.Windows.Forms.MessageBoxDefaultButton.Button1
                btnAccept = btn1

            Case System.Windows.Forms.MessageBoxDefaultButton.Button2
                btnAccept = btn2

            Case System.Windows.Forms.MessageBoxDefaultButton.Button3
                btnAccept = btn3
        End Select

        If btnAccept IsNot Nothing Then btnAccept.HighlightActiveButton = True
        ActiveControl = btnAccept
        AcceptButton = btnAccept
    End Sub

    Protected Friend Sub SetIcon(ByVal icon As System.Windows.Forms.MessageBoxIcon)
        ' Hand shows the image keyed "logo"; any other icon is looked up by its enum name, for
        ' example Question uses the key "Question".
        If icon = System.Windows.Forms.MessageBoxIcon.None Then
            MessageBoxIcon.Image = Nothing
        ElseIf icon = System.Windows.Forms.MessageBoxIcon.Hand Then
            MessageBoxIcon.Image = ImageList.Images("logo")
        Else
            MessageBoxIcon.Image = ImageList.Images(icon.ToString())
        End If
    End Sub
#End Region

#Region " Private event handlers "

    ''' <summary>
    ''' Inverts the detail flag and lays the form out again. A FormHeight of zero or less gives
    ''' automatic sizing; otherwise both stored dimensions are passed, and a FormWidth of zero then
    ''' keeps the natural width.
    ''' </summary>
    Private Sub btnShowHideDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowHideDetail.Click
        mShowDetail = Not mShowDetail

        If FormHeight <= 0 Then
            ResizeLayout()
        Else
            ResizeLayout(FormWidth, FormHeight)
        End If
    End Sub
#End Region

End Class
