<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProxy
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblHostAddress = New System.Windows.Forms.Label()
        Me.lblHostAddress.Location = New System.Drawing.Point(12, 18)
        Me.lblHostAddress.Name = "lblHostAddress"
        Me.lblHostAddress.Size = New System.Drawing.Size(100, 18)
        Me.lblHostAddress.Text = "Proxy address"
        Me.txtHostAddress = New System.Windows.Forms.TextBox()
        Me.txtHostAddress.Location = New System.Drawing.Point(118, 15)
        Me.txtHostAddress.Name = "txtHostAddress"
        Me.txtHostAddress.Size = New System.Drawing.Size(290, 22)
        Me.txtHostAddress.TabIndex = 0
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.lblUserName.Location = New System.Drawing.Point(12, 48)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(100, 18)
        Me.lblUserName.Text = "User name"
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.txtUserName.Location = New System.Drawing.Point(118, 45)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(290, 22)
        Me.txtUserName.TabIndex = 1
        Me.lblUserPassword = New System.Windows.Forms.Label()
        Me.lblUserPassword.Location = New System.Drawing.Point(12, 78)
        Me.lblUserPassword.Name = "lblUserPassword"
        Me.lblUserPassword.Size = New System.Drawing.Size(100, 18)
        Me.lblUserPassword.Text = "Password"
        Me.txtUserPassword = New System.Windows.Forms.TextBox()
        Me.txtUserPassword.Location = New System.Drawing.Point(118, 75)
        Me.txtUserPassword.Name = "txtUserPassword"
        Me.txtUserPassword.Size = New System.Drawing.Size(290, 22)
        Me.txtUserPassword.TabIndex = 2
        Me.lblUserDomain = New System.Windows.Forms.Label()
        Me.lblUserDomain.Location = New System.Drawing.Point(12, 108)
        Me.lblUserDomain.Name = "lblUserDomain"
        Me.lblUserDomain.Size = New System.Drawing.Size(100, 18)
        Me.lblUserDomain.Text = "Domain"
        Me.txtUserDomain = New System.Windows.Forms.TextBox()
        Me.txtUserDomain.Location = New System.Drawing.Point(118, 105)
        Me.txtUserDomain.Name = "txtUserDomain"
        Me.txtUserDomain.Size = New System.Drawing.Size(290, 22)
        Me.txtUserDomain.TabIndex = 3
        Me.txtUserPassword.UseSystemPasswordChar = True
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(252, 140)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 26)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(333, 140)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 26)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'frmProxy
        '
        Me.AcceptButton = Me.btnSave
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(420, 178)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblHostAddress, Me.txtHostAddress, Me.lblUserName, Me.txtUserName, Me.lblUserPassword, Me.txtUserPassword, Me.lblUserDomain, Me.txtUserDomain, Me.btnSave, Me.btnCancel})
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProxy"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Proxy settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblHostAddress As System.Windows.Forms.Label
    Friend WithEvents txtHostAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblUserPassword As System.Windows.Forms.Label
    Friend WithEvents txtUserPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblUserDomain As System.Windows.Forms.Label
    Friend WithEvents txtUserDomain As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
