<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlMenu = New System.Windows.Forms.Panel()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.btnTransfer = New System.Windows.Forms.Button()
        Me.btnDraft = New System.Windows.Forms.Button()
        Me.btnConfig = New System.Windows.Forms.Button()
        Me.picUSBOk = New System.Windows.Forms.PictureBox()
        Me.picUSBNo = New System.Windows.Forms.PictureBox()
        Me.lblUsbTokenStatus = New System.Windows.Forms.Label()
        Me.pnlContent = New System.Windows.Forms.Panel()
        Me.pnlMenu.SuspendLayout()
        CType(Me.picUSBOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picUSBNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMenu
        '
        Me.pnlMenu.Controls.Add(Me.btnUpload)
        Me.pnlMenu.Controls.Add(Me.btnTransfer)
        Me.pnlMenu.Controls.Add(Me.btnDraft)
        Me.pnlMenu.Controls.Add(Me.btnConfig)
        Me.pnlMenu.Controls.Add(Me.picUSBOk)
        Me.pnlMenu.Controls.Add(Me.picUSBNo)
        Me.pnlMenu.Controls.Add(Me.lblUsbTokenStatus)
        Me.pnlMenu.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMenu.Name = "pnlMenu"
        Me.pnlMenu.Size = New System.Drawing.Size(1003, 44)
        '
        'btnUpload
        '
        Me.btnUpload.Image = Global.My.Resources.Resources.upload
        Me.btnUpload.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpload.Location = New System.Drawing.Point(8, 8)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(150, 28)
        Me.btnUpload.TabIndex = 0
        Me.btnUpload.Text = "Send XML File"
        '
        'btnTransfer
        '
        Me.btnTransfer.Image = Global.My.Resources.Resources.history
        Me.btnTransfer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTransfer.Location = New System.Drawing.Point(164, 8)
        Me.btnTransfer.Name = "btnTransfer"
        Me.btnTransfer.Size = New System.Drawing.Size(150, 28)
        Me.btnTransfer.TabIndex = 1
        Me.btnTransfer.Text = "Transfer Status"
        '
        'btnDraft
        '
        Me.btnDraft.Image = Global.My.Resources.Resources.list
        Me.btnDraft.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDraft.Location = New System.Drawing.Point(320, 8)
        Me.btnDraft.Name = "btnDraft"
        Me.btnDraft.Size = New System.Drawing.Size(150, 28)
        Me.btnDraft.TabIndex = 2
        Me.btnDraft.Text = "Drafts"
        '
        'btnConfig
        '
        Me.btnConfig.Image = Global.My.Resources.Resources.config
        Me.btnConfig.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConfig.Location = New System.Drawing.Point(476, 8)
        Me.btnConfig.Name = "btnConfig"
        Me.btnConfig.Size = New System.Drawing.Size(150, 28)
        Me.btnConfig.TabIndex = 3
        Me.btnConfig.Text = "Configuration"
        '
        'picUSBOk
        '
        Me.picUSBOk.Image = Global.My.Resources.Resources.certificateinfo
        Me.picUSBOk.Location = New System.Drawing.Point(700, 12)
        Me.picUSBOk.Name = "picUSBOk"
        Me.picUSBOk.Size = New System.Drawing.Size(20, 20)
        Me.picUSBOk.Visible = False
        '
        'picUSBNo
        '
        Me.picUSBNo.Image = Global.My.Resources.Resources.noConnect
        Me.picUSBNo.Location = New System.Drawing.Point(700, 12)
        Me.picUSBNo.Name = "picUSBNo"
        Me.picUSBNo.Size = New System.Drawing.Size(20, 20)
        Me.picUSBNo.Visible = False
        '
        'lblUsbTokenStatus
        '
        Me.lblUsbTokenStatus.AutoSize = True
        Me.lblUsbTokenStatus.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblUsbTokenStatus.Location = New System.Drawing.Point(726, 15)
        Me.lblUsbTokenStatus.Name = "lblUsbTokenStatus"
        Me.lblUsbTokenStatus.Text = "Certificate"
        '
        'pnlContent
        '
        Me.pnlContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContent.Name = "pnlContent"
        '
        'frmMain
        '
        Me.ClientSize = New System.Drawing.Size(1003, 496)
        Me.Controls.Add(Me.pnlContent)
        Me.Controls.Add(Me.pnlMenu)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ระบบการให้บริการออกหนังสือรับรองถิ่นกำเนิดสินค้า"
        Me.pnlMenu.ResumeLayout(False)
        Me.pnlMenu.PerformLayout()
        CType(Me.picUSBOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picUSBNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMenu As System.Windows.Forms.Panel
    Friend WithEvents btnUpload As System.Windows.Forms.Button
    Friend WithEvents btnTransfer As System.Windows.Forms.Button
    Friend WithEvents btnDraft As System.Windows.Forms.Button
    Friend WithEvents btnConfig As System.Windows.Forms.Button
    Friend WithEvents picUSBOk As System.Windows.Forms.PictureBox
    Friend WithEvents picUSBNo As System.Windows.Forms.PictureBox
    Friend WithEvents lblUsbTokenStatus As System.Windows.Forms.Label
    Friend WithEvents pnlContent As System.Windows.Forms.Panel
End Class
