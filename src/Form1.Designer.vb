<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtExe = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkIcon = New System.Windows.Forms.CheckBox()
        Me.picPrev = New System.Windows.Forms.PictureBox()
        Me.picCrunch = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblLink = New System.Windows.Forms.LinkLabel()
        Me.chkBinds = New System.Windows.Forms.CheckBox()
        Me.chkOptions = New System.Windows.Forms.CheckBox()
        Me.txtGameID = New System.Windows.Forms.TextBox()
        Me.chkGameID = New System.Windows.Forms.CheckBox()
        CType(Me.picPrev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCrunch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.Location = New System.Drawing.Point(174, 93)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(87, 28)
        Me.btnBrowse.TabIndex = 0
        Me.btnBrowse.Text = "Browse..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'txtExe
        '
        Me.txtExe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExe.Location = New System.Drawing.Point(11, 69)
        Me.txtExe.Name = "txtExe"
        Me.txtExe.Size = New System.Drawing.Size(250, 21)
        Me.txtExe.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "* Locate the DOS game's exe:"
        '
        'btnStart
        '
        Me.btnStart.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStart.Enabled = False
        Me.btnStart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStart.Location = New System.Drawing.Point(11, 220)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(250, 34)
        Me.btnStart.TabIndex = 3
        Me.btnStart.Text = "Start"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.Location = New System.Drawing.Point(11, 25)
        Me.txtTitle.MaxLength = 127
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(250, 21)
        Me.txtTitle.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "* Enter game's title:"
        '
        'chkIcon
        '
        Me.chkIcon.AutoSize = True
        Me.chkIcon.Location = New System.Drawing.Point(13, 127)
        Me.chkIcon.Name = "chkIcon"
        Me.chkIcon.Size = New System.Drawing.Size(85, 17)
        Me.chkIcon.TabIndex = 6
        Me.chkIcon.Text = "Change icon"
        Me.chkIcon.UseVisualStyleBackColor = True
        '
        'picPrev
        '
        Me.picPrev.BackgroundImage = My.Resources.Resources.ICON0
        Me.picPrev.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picPrev.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPrev.Location = New System.Drawing.Point(13, 145)
        Me.picPrev.Name = "picPrev"
        Me.picPrev.Size = New System.Drawing.Size(85, 68)
        Me.picPrev.TabIndex = 7
        Me.picPrev.TabStop = False
        '
        'picCrunch
        '
        Me.picCrunch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picCrunch.BackgroundImage = My.Resources.Resources.logot
        Me.picCrunch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picCrunch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picCrunch.Location = New System.Drawing.Point(4, 255)
        Me.picCrunch.Name = "picCrunch"
        Me.picCrunch.Size = New System.Drawing.Size(143, 74)
        Me.picCrunch.TabIndex = 8
        Me.picCrunch.TabStop = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(161, 264)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 55)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "zennovex //" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Credits to:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "RensaLia" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "BrameZa"
        '
        'lblLink
        '
        Me.lblLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLink.AutoSize = True
        Me.lblLink.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLink.Location = New System.Drawing.Point(191, 264)
        Me.lblLink.Name = "lblLink"
        Me.lblLink.Size = New System.Drawing.Size(61, 11)
        Me.lblLink.TabIndex = 10
        Me.lblLink.TabStop = True
        Me.lblLink.Text = "www.zennovex.tk"
        '
        'chkBinds
        '
        Me.chkBinds.AutoSize = True
        Me.chkBinds.Location = New System.Drawing.Point(127, 127)
        Me.chkBinds.Name = "chkBinds"
        Me.chkBinds.Size = New System.Drawing.Size(91, 17)
        Me.chkBinds.TabIndex = 11
        Me.chkBinds.Text = "Change binds"
        Me.chkBinds.UseVisualStyleBackColor = True
        '
        'chkOptions
        '
        Me.chkOptions.AutoSize = True
        Me.chkOptions.Location = New System.Drawing.Point(126, 150)
        Me.chkOptions.Name = "chkOptions"
        Me.chkOptions.Size = New System.Drawing.Size(140, 17)
        Me.chkOptions.TabIndex = 12
        Me.chkOptions.Text = "Modify DOSBOX options"
        Me.chkOptions.UseVisualStyleBackColor = True
        '
        'txtGameID
        '
        Me.txtGameID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtGameID.Enabled = False
        Me.txtGameID.Location = New System.Drawing.Point(141, 192)
        Me.txtGameID.MaxLength = 9
        Me.txtGameID.Name = "txtGameID"
        Me.txtGameID.Size = New System.Drawing.Size(91, 21)
        Me.txtGameID.TabIndex = 14
        Me.txtGameID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkGameID
        '
        Me.chkGameID.AutoSize = True
        Me.chkGameID.Location = New System.Drawing.Point(126, 173)
        Me.chkGameID.Name = "chkGameID"
        Me.chkGameID.Size = New System.Drawing.Size(106, 17)
        Me.chkGameID.TabIndex = 15
        Me.chkGameID.Text = "Change game ID"
        Me.chkGameID.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(271, 331)
        Me.Controls.Add(Me.chkGameID)
        Me.Controls.Add(Me.txtGameID)
        Me.Controls.Add(Me.chkOptions)
        Me.Controls.Add(Me.chkBinds)
        Me.Controls.Add(Me.lblLink)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.picCrunch)
        Me.Controls.Add(Me.picPrev)
        Me.Controls.Add(Me.chkIcon)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtExe)
        Me.Controls.Add(Me.btnBrowse)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DOStoPS3 // zennovex"
        CType(Me.picPrev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCrunch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtExe As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkIcon As System.Windows.Forms.CheckBox
    Friend WithEvents picPrev As System.Windows.Forms.PictureBox
    Friend WithEvents picCrunch As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblLink As System.Windows.Forms.LinkLabel
    Friend WithEvents chkBinds As System.Windows.Forms.CheckBox
    Friend WithEvents chkOptions As System.Windows.Forms.CheckBox
    Friend WithEvents txtGameID As System.Windows.Forms.TextBox
    Friend WithEvents chkGameID As System.Windows.Forms.CheckBox

End Class
