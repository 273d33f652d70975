<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfig
    Inherits BaseForm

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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnClear = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.btnInboxFolder = New System.Windows.Forms.Button
        Me.txtDestSent = New System.Windows.Forms.TextBox
        Me.txtDestOutbox = New System.Windows.Forms.TextBox
        Me.txtSourceOutbox = New System.Windows.Forms.TextBox
        Me.txtErrorFolder = New System.Windows.Forms.TextBox
        Me.txtLogFolder = New System.Windows.Forms.TextBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.txtSentItemFolder = New System.Windows.Forms.TextBox
        Me.btnOutboxFolder = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtXMLFolder = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTokenInfo = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.linkUpdate = New System.Windows.Forms.LinkLabel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.btnClear)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.btnInboxFolder)
        Me.GroupBox2.Controls.Add(Me.txtDestSent)
        Me.GroupBox2.Controls.Add(Me.txtDestOutbox)
        Me.GroupBox2.Controls.Add(Me.txtSourceOutbox)
        Me.GroupBox2.Controls.Add(Me.txtErrorFolder)
        Me.GroupBox2.Controls.Add(Me.txtLogFolder)
        Me.GroupBox2.Controls.Add(Me.btnSave)
        Me.GroupBox2.Controls.Add(Me.txtSentItemFolder)
        Me.GroupBox2.Controls.Add(Me.btnOutboxFolder)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtXMLFolder)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 46)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(584, 264)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "กำหนดตำแหน่งโฟลเดอร์สำหรับเก็บไฟล์"
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClear.ForeColor = System.Drawing.Color.DimGray
        Me.btnClear.Location = New System.Drawing.Point(277, 228)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(44, 26)
        Me.btnClear.TabIndex = 14
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Gray
        Me.Label13.Location = New System.Drawing.Point(318, 15)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(181, 13)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "(คลิกที่ปุ่ม Browse เพื่อเลือกโฟลเดอร์)"
        '
        'Button7
        '
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button7.ForeColor = System.Drawing.Color.Maroon
        Me.Button7.Location = New System.Drawing.Point(505, 200)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(65, 20)
        Me.Button7.TabIndex = 3
        Me.Button7.Text = "Browse"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button6.ForeColor = System.Drawing.Color.Maroon
        Me.Button6.Location = New System.Drawing.Point(505, 174)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(65, 20)
        Me.Button6.TabIndex = 3
        Me.Button6.Text = "Browse"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button5.ForeColor = System.Drawing.Color.Maroon
        Me.Button5.Location = New System.Drawing.Point(505, 139)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(65, 20)
        Me.Button5.TabIndex = 3
        Me.Button5.Text = "Browse"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button4.ForeColor = System.Drawing.Color.Maroon
        Me.Button4.Location = New System.Drawing.Point(505, 113)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(65, 20)
        Me.Button4.TabIndex = 3
        Me.Button4.Text = "Browse"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button3.ForeColor = System.Drawing.Color.Maroon
        Me.Button3.Location = New System.Drawing.Point(505, 87)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(65, 20)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "Browse"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'btnInboxFolder
        '
        Me.btnInboxFolder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnInboxFolder.ForeColor = System.Drawing.Color.Maroon
        Me.btnInboxFolder.Location = New System.Drawing.Point(505, 60)
        Me.btnInboxFolder.Name = "btnInboxFolder"
        Me.btnInboxFolder.Size = New System.Drawing.Size(65, 20)
        Me.btnInboxFolder.TabIndex = 3
        Me.btnInboxFolder.Text = "Browse"
        Me.btnInboxFolder.UseVisualStyleBackColor = True
        '
        'txtDestSent
        '
        Me.txtDestSent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDestSent.Location = New System.Drawing.Point(139, 200)
        Me.txtDestSent.Name = "txtDestSent"
        Me.txtDestSent.ReadOnly = True
        Me.txtDestSent.Size = New System.Drawing.Size(360, 20)
        Me.txtDestSent.TabIndex = 2
        '
        'txtDestOutbox
        '
        Me.txtDestOutbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDestOutbox.Location = New System.Drawing.Point(139, 174)
        Me.txtDestOutbox.Name = "txtDestOutbox"
        Me.txtDestOutbox.ReadOnly = True
        Me.txtDestOutbox.Size = New System.Drawing.Size(360, 20)
        Me.txtDestOutbox.TabIndex = 2
        '
        'txtSourceOutbox
        '
        Me.txtSourceOutbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSourceOutbox.Location = New System.Drawing.Point(139, 139)
        Me.txtSourceOutbox.Name = "txtSourceOutbox"
        Me.txtSourceOutbox.ReadOnly = True
        Me.txtSourceOutbox.Size = New System.Drawing.Size(360, 20)
        Me.txtSourceOutbox.TabIndex = 2
        '
        'txtErrorFolder
        '
        Me.txtErrorFolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtErrorFolder.Location = New System.Drawing.Point(139, 113)
        Me.txtErrorFolder.Name = "txtErrorFolder"
        Me.txtErrorFolder.ReadOnly = True
        Me.txtErrorFolder.Size = New System.Drawing.Size(360, 20)
        Me.txtErrorFolder.TabIndex = 2
        '
        'txtLogFolder
        '
        Me.txtLogFolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLogFolder.Location = New System.Drawing.Point(139, 87)
        Me.txtLogFolder.Name = "txtLogFolder"
        Me.txtLogFolder.ReadOnly = True
        Me.txtLogFolder.Size = New System.Drawing.Size(360, 20)
        Me.txtLogFolder.TabIndex = 2
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Maroon
        Me.btnSave.Location = New System.Drawing.Point(139, 228)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(119, 26)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "SAVE"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'txtSentItemFolder
        '
        Me.txtSentItemFolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSentItemFolder.Location = New System.Drawing.Point(139, 60)
        Me.txtSentItemFolder.Name = "txtSentItemFolder"
        Me.txtSentItemFolder.ReadOnly = True
        Me.txtSentItemFolder.Size = New System.Drawing.Size(360, 20)
        Me.txtSentItemFolder.TabIndex = 2
        '
        'btnOutboxFolder
        '
        Me.btnOutboxFolder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOutboxFolder.ForeColor = System.Drawing.Color.Maroon
        Me.btnOutboxFolder.Location = New System.Drawing.Point(505, 34)
        Me.btnOutboxFolder.Name = "btnOutboxFolder"
        Me.btnOutboxFolder.Size = New System.Drawing.Size(65, 20)
        Me.btnOutboxFolder.TabIndex = 1
        Me.btnOutboxFolder.Text = "Browse"
        Me.btnOutboxFolder.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(27, 202)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Sent Folder :"
        '
        'txtXMLFolder
        '
        Me.txtXMLFolder.BackColor = System.Drawing.SystemColors.Info
        Me.txtXMLFolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtXMLFolder.Location = New System.Drawing.Point(139, 34)
        Me.txtXMLFolder.Name = "txtXMLFolder"
        Me.txtXMLFolder.ReadOnly = True
        Me.txtXMLFolder.Size = New System.Drawing.Size(360, 20)
        Me.txtXMLFolder.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Gray
        Me.Label11.Location = New System.Drawing.Point(10, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "Source :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Gray
        Me.Label10.Location = New System.Drawing.Point(10, 162)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 13)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Destination :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(27, 178)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Outbox Folder :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(29, 139)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(79, 13)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Outbox Folder :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(29, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Error Folder :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(29, 89)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Log Folder :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(29, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Sent Folder :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(29, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "XML File Folder :"
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(36, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(326, 33)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Configuration Manager"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.ForeColor = System.Drawing.Color.Maroon
        Me.Button2.Location = New System.Drawing.Point(645, 12)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(236, 28)
        Me.Button2.TabIndex = 16
        Me.Button2.Text = "Test Validate XML with Schema"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(604, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(236, 259)
        Me.Label1.TabIndex = 17
        '
        'txtTokenInfo
        '
        Me.txtTokenInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTokenInfo.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.txtTokenInfo.Location = New System.Drawing.Point(610, 134)
        Me.txtTokenInfo.Multiline = True
        Me.txtTokenInfo.Name = "txtTokenInfo"
        Me.txtTokenInfo.ReadOnly = True
        Me.txtTokenInfo.Size = New System.Drawing.Size(224, 138)
        Me.txtTokenInfo.TabIndex = 22
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.ForeColor = System.Drawing.Color.Maroon
        Me.Button1.Location = New System.Drawing.Point(727, 275)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(107, 23)
        Me.Button1.TabIndex = 21
        Me.Button1.Text = "Check Certificate"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Gray
        Me.Label7.Location = New System.Drawing.Point(797, 404)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 13)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Screen ID: XE04"
        '
        'linkUpdate
        '
        Me.linkUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linkUpdate.AutoSize = True
        Me.linkUpdate.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkUpdate.Location = New System.Drawing.Point(642, 323)
        Me.linkUpdate.Name = "linkUpdate"
        Me.linkUpdate.Size = New System.Drawing.Size(94, 13)
        Me.linkUpdate.TabIndex = 25
        Me.linkUpdate.TabStop = True
        Me.linkUpdate.Text = "Check for updates"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.My.Resources.Resources.certificateinfo
        Me.PictureBox1.Location = New System.Drawing.Point(610, 56)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(224, 92)
        Me.PictureBox1.TabIndex = 23
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.My.Resources.Resources.config1
        Me.PictureBox2.Location = New System.Drawing.Point(4, 2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(35, 33)
        Me.PictureBox2.TabIndex = 26
        Me.PictureBox2.TabStop = False
        '
        'frmConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(891, 420)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.linkUpdate)
        Me.Controls.Add(Me.txtTokenInfo)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmConfig"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnInboxFolder As System.Windows.Forms.Button
    Friend WithEvents txtSentItemFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnOutboxFolder As System.Windows.Forms.Button
    Friend WithEvents txtXMLFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtTokenInfo As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents txtErrorFolder As System.Windows.Forms.TextBox
    Friend WithEvents txtLogFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDestSent As System.Windows.Forms.TextBox
    Friend WithEvents txtDestOutbox As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents txtSourceOutbox As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents linkUpdate As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
End Class
