Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents userNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents passwordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents logonButton As System.Windows.Forms.Button
    Friend WithEvents cancelButton As System.Windows.Forms.Button
    Friend WithEvents rememberCheckBox As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.userNameTextBox = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.passwordTextBox = New System.Windows.Forms.TextBox
        Me.rememberCheckBox = New System.Windows.Forms.CheckBox
        Me.logonButton = New System.Windows.Forms.Button
        Me.cancelButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "User Name"
        '
        'userNameTextBox
        '
        Me.userNameTextBox.Location = New System.Drawing.Point(88, 8)
        Me.userNameTextBox.Name = "userNameTextBox"
        Me.userNameTextBox.Size = New System.Drawing.Size(152, 22)
        Me.userNameTextBox.TabIndex = 1
        Me.userNameTextBox.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 24)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Password"
        '
        'passwordTextBox
        '
        Me.passwordTextBox.Location = New System.Drawing.Point(88, 40)
        Me.passwordTextBox.Name = "passwordTextBox"
        Me.passwordTextBox.Size = New System.Drawing.Size(152, 22)
        Me.passwordTextBox.TabIndex = 3
        Me.passwordTextBox.Text = ""
        '
        'rememberCheckBox
        '
        Me.rememberCheckBox.Location = New System.Drawing.Point(152, 72)
        Me.rememberCheckBox.Name = "rememberCheckBox"
        Me.rememberCheckBox.Size = New System.Drawing.Size(96, 24)
        Me.rememberCheckBox.TabIndex = 4
        Me.rememberCheckBox.Text = "Remember"
        '
        'logonButton
        '
        Me.logonButton.Location = New System.Drawing.Point(72, 128)
        Me.logonButton.Name = "logonButton"
        Me.logonButton.Size = New System.Drawing.Size(72, 24)
        Me.logonButton.TabIndex = 5
        Me.logonButton.Text = "Logon"
        '
        'cancelButton
        '
        Me.cancelButton.Location = New System.Drawing.Point(160, 128)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(80, 24)
        Me.cancelButton.TabIndex = 6
        Me.cancelButton.Text = "Cancel"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(256, 160)
        Me.Controls.Add(Me.cancelButton)
        Me.Controls.Add(Me.logonButton)
        Me.Controls.Add(Me.rememberCheckBox)
        Me.Controls.Add(Me.passwordTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.userNameTextBox)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ResumeLayout(False)

    End Sub

End Class
