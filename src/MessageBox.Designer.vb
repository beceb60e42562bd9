<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MessageBox
    Inherits Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MessageBox))
        Me.FlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.btn3 = New Janus.Windows.EditControls.UIButton()
        Me.btn2 = New Janus.Windows.EditControls.UIButton()
        Me.btn1 = New Janus.Windows.EditControls.UIButton()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.txtDetail = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.MessageBoxIcon = New System.Windows.Forms.PictureBox()
        Me.lblPrompt = New System.Windows.Forms.Label()
        Me.btnShowHideDetail = New Janus.Windows.EditControls.UIButton()
        Me.chkDontAskMeAgain = New Janus.Windows.EditControls.UICheckBox()
        Me.FlowLayoutPanel.SuspendLayout()
        CType(Me.MessageBoxIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel
        '
        Me.FlowLayoutPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel.AutoSize = True
        Me.FlowLayoutPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel.CausesValidation = False
        Me.FlowLayoutPanel.Controls.Add(Me.btn3)
        Me.FlowLayoutPanel.Controls.Add(Me.btn2)
        Me.FlowLayoutPanel.Controls.Add(Me.btn1)
        Me.FlowLayoutPanel.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel.Location = New System.Drawing.Point(99, 55)
        Me.FlowLayoutPanel.Name = "FlowLayoutPanel"
        Me.FlowLayoutPanel.Size = New System.Drawing.Size(243, 29)
        Me.FlowLayoutPanel.TabIndex = 1
        Me.FlowLayoutPanel.WrapContents = False
        '
        'btn3
        '
        Me.btn3.HighlightActiveButton = False
        Me.btn3.Location = New System.Drawing.Point(165, 3)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(75, 23)
        Me.btn3.TabIndex = 2
        '
        'btn2
        '
        Me.btn2.HighlightActiveButton = False
        Me.btn2.Location = New System.Drawing.Point(84, 3)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(75, 23)
        Me.btn2.TabIndex = 1
        '
        'btn1
        '
        Me.btn1.HighlightActiveButton = False
        Me.btn1.Location = New System.Drawing.Point(3, 3)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(75, 23)
        Me.btn1.TabIndex = 0
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Magenta
        Me.ImageList.Images.SetKeyName(0, "information.bmp")
        Me.ImageList.Images.SetKeyName(1, "Agjk.ico")
        Me.ImageList.Images.SetKeyName(2, "warning.bmp")
        Me.ImageList.Images.SetKeyName(3, "Exclamation.ico")
        Me.ImageList.Images.SetKeyName(4, "error.bmp")
        Me.ImageList.Images.SetKeyName(5, "Stop.ico")
        Me.ImageList.Images.SetKeyName(6, "question.bmp")
        Me.ImageList.Images.SetKeyName(7, "Question.ico")
        Me.ImageList.Images.SetKeyName(8, "")
        Me.ImageList.Images.SetKeyName(9, "")
        Me.ImageList.Images.SetKeyName(10, "Information.ico")
        '
        'txtDetail
        '
        Me.txtDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDetail.BackColor = System.Drawing.SystemColors.Control
        Me.txtDetail.Location = New System.Drawing.Point(4, 112)
        Me.txtDetail.Multiline = True
        Me.txtDetail.Name = "txtDetail"
        Me.txtDetail.ReadOnly = True
        Me.txtDetail.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDetail.Size = New System.Drawing.Size(338, 80)
        Me.txtDetail.TabIndex = 2
        Me.txtDetail.TabStop = False
        Me.txtDetail.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'MessageBoxIcon
        '
        Me.MessageBoxIcon.Location = New System.Drawing.Point(12, 12)
        Me.MessageBoxIcon.Name = "MessageBoxIcon"
        Me.MessageBoxIcon.Size = New System.Drawing.Size(32, 32)
        Me.MessageBoxIcon.TabIndex = 4
        Me.MessageBoxIcon.TabStop = False
        '
        'lblPrompt
        '
        Me.lblPrompt.AutoSize = True
        Me.lblPrompt.Location = New System.Drawing.Point(56, 12)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.Size = New System.Drawing.Size(0, 13)
        Me.lblPrompt.TabIndex = 0
        '
        'btnShowHideDetail
        '
        Me.btnShowHideDetail.HighlightActiveButton = False
        Me.btnShowHideDetail.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.btnShowHideDetail.ImageIndex = 8
        Me.btnShowHideDetail.ImageList = Me.ImageList
        Me.btnShowHideDetail.Location = New System.Drawing.Point(12, 58)
        Me.btnShowHideDetail.Name = "btnShowHideDetail"
        Me.btnShowHideDetail.Size = New System.Drawing.Size(75, 23)
        Me.btnShowHideDetail.TabIndex = 5
        Me.btnShowHideDetail.Text = "&Detail"
        Me.btnShowHideDetail.TextHorizontalAlignment = Janus.Windows.EditControls.TextAlignment.Near
        '
        'chkDontAskMeAgain
        '
        Me.chkDontAskMeAgain.Location = New System.Drawing.Point(12, 86)
        Me.chkDontAskMeAgain.Name = "chkDontAskMeAgain"
        Me.chkDontAskMeAgain.ShowFocusRectangle = False
        Me.chkDontAskMeAgain.Size = New System.Drawing.Size(154, 23)
        Me.chkDontAskMeAgain.TabIndex = 6
        Me.chkDontAskMeAgain.Text = "Don't ask me again"
        Me.chkDontAskMeAgain.Visible = False
        '
        'MessageBoxForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(346, 201)
        Me.Controls.Add(Me.chkDontAskMeAgain)
        Me.Controls.Add(Me.btnShowHideDetail)
        Me.Controls.Add(Me.lblPrompt)
        Me.Controls.Add(Me.MessageBoxIcon)
        Me.Controls.Add(Me.txtDetail)
        Me.Controls.Add(Me.FlowLayoutPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MessageBoxForm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.FlowLayoutPanel.ResumeLayout(False)
        CType(Me.MessageBoxIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents ImageList As System.Windows.Forms.ImageList
    Protected WithEvents btn1 As Janus.Windows.EditControls.UIButton
    Protected WithEvents btn2 As Janus.Windows.EditControls.UIButton
    Protected WithEvents btn3 As Janus.Windows.EditControls.UIButton
    Protected WithEvents MessageBoxIcon As System.Windows.Forms.PictureBox
    Protected WithEvents txtDetail As Janus.Windows.GridEX.EditControls.EditBox
    Protected WithEvents lblPrompt As System.Windows.Forms.Label
    Protected WithEvents FlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel
    Protected WithEvents btnShowHideDetail As Janus.Windows.EditControls.UIButton
    Protected WithEvents chkDontAskMeAgain As Janus.Windows.EditControls.UICheckBox

End Class
