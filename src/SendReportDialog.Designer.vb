<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SendReportDialog
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SendReportDialog))
        Me.TextBoxException = New System.Windows.Forms.TextBox()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.ButtonSendErrorReport = New System.Windows.Forms.Button()
        Me.ImageListIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelMessage = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBoxOnTop = New System.Windows.Forms.CheckBox()
        Me.PanelSending = New System.Windows.Forms.Panel()
        Me.LabelSendStatus = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ProgressBarSending = New System.Windows.Forms.ProgressBar()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.PanelSending.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBoxException
        '
        Me.TextBoxException.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TextBoxException.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxException.Location = New System.Drawing.Point(12, 127)
        Me.TextBoxException.MaxLength = 65535
        Me.TextBoxException.Multiline = True
        Me.TextBoxException.Name = "TextBoxException"
        Me.TextBoxException.ReadOnly = True
        Me.TextBoxException.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxException.Size = New System.Drawing.Size(468, 148)
        Me.TextBoxException.TabIndex = 5
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonClose.Location = New System.Drawing.Point(350, 281)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(130, 28)
        Me.ButtonClose.TabIndex = 1
        Me.ButtonClose.Text = "&Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'ButtonSendErrorReport
        '
        Me.ButtonSendErrorReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSendErrorReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSendErrorReport.Location = New System.Drawing.Point(214, 281)
        Me.ButtonSendErrorReport.Name = "ButtonSendErrorReport"
        Me.ButtonSendErrorReport.Size = New System.Drawing.Size(130, 28)
        Me.ButtonSendErrorReport.TabIndex = 0
        Me.ButtonSendErrorReport.Text = "&Send Error Report"
        Me.ButtonSendErrorReport.UseVisualStyleBackColor = True
        '
        'ImageListIcons
        '
        Me.ImageListIcons.ImageStream = CType(resources.GetObject("ImageListIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListIcons.Images.SetKeyName(0, "bigerror.ico")
        Me.ImageListIcons.Images.SetKeyName(1, "Clock.ico")
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label1.ImageIndex = 0
        Me.Label1.ImageList = Me.ImageListIcons
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 56)
        Me.Label1.TabIndex = 2
        '
        'LabelMessage
        '
        Me.LabelMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelMessage.Location = New System.Drawing.Point(66, 12)
        Me.LabelMessage.Name = "LabelMessage"
        Me.LabelMessage.Size = New System.Drawing.Size(414, 99)
        Me.LabelMessage.TabIndex = 3
        Me.LabelMessage.Text = resources.GetString("LabelMessage.Text")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 111)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Error Report:"
        '
        'CheckBoxOnTop
        '
        Me.CheckBoxOnTop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxOnTop.AutoSize = True
        Me.CheckBoxOnTop.Checked = True
        Me.CheckBoxOnTop.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxOnTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxOnTop.Location = New System.Drawing.Point(12, 287)
        Me.CheckBoxOnTop.Name = "CheckBoxOnTop"
        Me.CheckBoxOnTop.Size = New System.Drawing.Size(125, 17)
        Me.CheckBoxOnTop.TabIndex = 6
        Me.CheckBoxOnTop.Text = "Window stays on top"
        Me.CheckBoxOnTop.UseVisualStyleBackColor = True
        '
        'PanelSending
        '
        Me.PanelSending.Controls.Add(Me.LabelSendStatus)
        Me.PanelSending.Controls.Add(Me.Label3)
        Me.PanelSending.Controls.Add(Me.ProgressBarSending)
        Me.PanelSending.Controls.Add(Me.ButtonCancel)
        Me.PanelSending.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.PanelSending.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSending.Location = New System.Drawing.Point(0, 0)
        Me.PanelSending.Name = "PanelSending"
        Me.PanelSending.Size = New System.Drawing.Size(492, 321)
        Me.PanelSending.TabIndex = 7
        Me.PanelSending.Visible = False
        '
        'LabelSendStatus
        '
        Me.LabelSendStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSendStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSendStatus.Location = New System.Drawing.Point(12, 65)
        Me.LabelSendStatus.Name = "LabelSendStatus"
        Me.LabelSendStatus.Size = New System.Drawing.Size(468, 139)
        Me.LabelSendStatus.TabIndex = 5
        Me.LabelSendStatus.Text = "Sending Error Report" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please Wait..."
        Me.LabelSendStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label3.ImageIndex = 1
        Me.Label3.ImageList = Me.ImageListIcons
        Me.Label3.Location = New System.Drawing.Point(9, 9)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 56)
        Me.Label3.TabIndex = 4
        '
        'ProgressBarSending
        '
        Me.ProgressBarSending.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBarSending.Location = New System.Drawing.Point(12, 207)
        Me.ProgressBarSending.MarqueeAnimationSpeed = 20
        Me.ProgressBarSending.Name = "ProgressBarSending"
        Me.ProgressBarSending.Size = New System.Drawing.Size(468, 35)
        Me.ProgressBarSending.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBarSending.TabIndex = 3
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCancel.Location = New System.Drawing.Point(181, 281)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(130, 28)
        Me.ButtonCancel.TabIndex = 2
        Me.ButtonCancel.Text = "&Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'SendReportDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 321)
        Me.Controls.Add(Me.PanelSending)
        Me.Controls.Add(Me.CheckBoxOnTop)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LabelMessage)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonSendErrorReport)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.TextBoxException)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(500, 300)
        Me.Name = "SendReportDialog"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "An error has occurred in %app%"
        Me.TopMost = True
        Me.PanelSending.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxException As System.Windows.Forms.TextBox
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ButtonSendErrorReport As System.Windows.Forms.Button
    Friend WithEvents ImageListIcons As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelMessage As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxOnTop As System.Windows.Forms.CheckBox
    Friend WithEvents PanelSending As System.Windows.Forms.Panel
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ProgressBarSending As System.Windows.Forms.ProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelSendStatus As System.Windows.Forms.Label

End Class
