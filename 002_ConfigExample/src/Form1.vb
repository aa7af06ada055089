' Logon form that restores saved settings when it loads and writes them back when it closes. On
' load it builds a path under the user's application data folder and loads the settings from it,
' falling back to new defaults if loading throws, then fills the controls. On close it copies the
' controls into the shared settings and saves them to the same path. The password is kept only
' when Remember is checked, encrypted for the current Windows user and Base64-encoded.
Imports System.Security.Cryptography
Imports System.Text

Partial Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sm As New ConfigLib.SettingsManager
        Globals.SettingFileName = sm.GetSpecialFolder("ApplicationData") & "\" & "settings_net.xml"
        Try
            Globals.Settings = sm.Load(Globals.SettingFileName)
        Catch ex As Exception
            ' Any load failure, such as no settings file on first run, starts from default
            ' settings.
            Globals.Settings = New ConfigLib.Settings
        End Try
        FormFromSettings()

    End Sub

    Private Sub FormFromSettings()
        With Globals.Settings.LogonForm
            Me.userNameTextBox.Text = .UserName
            Me.rememberCheckBox.Checked = .Remember
            If .Remember Then
                ' Only a remembered password is read back; text that is not Base64 or cannot be
                ' decrypted for this user is shown as stored.
                Me.passwordTextBox.Text = UnprotectPassword(.Password)
            End If
        End With

    End Sub

    Private Shared Function ProtectPassword(ByVal plain As String) As String
        If String.IsNullOrEmpty(plain) Then
            Return String.Empty
        End If
        ' With CurrentUser scope, only the same Windows user account can decrypt the bytes.
        Dim data As Byte() = ProtectedData.Protect(Encoding.UTF8.GetBytes(plain), Nothing, DataProtectionScope.CurrentUser)
        Return Convert.ToBase64String(data)
    End Function

    Private Shared Function UnprotectPassword(ByVal stored As String) As String
        If String.IsNullOrEmpty(stored) Then
            Return stored
        End If
        Try
            Dim data As Byte() = ProtectedData.Unprotect(Convert.FromBase64String(stored), Nothing, DataProtectionScope.CurrentUser)
            Return Encoding.UTF8.GetString(data)
        Catch ex As FormatException
            Return stored
        Catch ex As CryptographicException
            Return stored
        End Try
    End Function

    Private Sub SettingsFromForm()
        With Globals.Settings.LogonForm
            .UserName = Me.userNameTextBox.Text
            .Remember = Me.rememberCheckBox.Checked
            If Me.rememberCheckBox.Checked Then
                .Password = ProtectPassword(Me.passwordTextBox.Text)
            Else
                ' Unchecking Remember clears any password stored earlier.
                .Password = String.Empty
            End If
        End With
    End Sub
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        SettingsFromForm()
        Dim sm As New ConfigLib.SettingsManager
        sm.Save(Globals.Settings, Globals.SettingFileName)
    End Sub

    Private Sub logonButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles logonButton.Click
        Me.Hide()
        Dim frmImages As New Form2
        frmImages.ShowDialog()
        ' Form2's Closing handler has already copied its window state into the shared settings, so
        ' the save in Form1_Closing writes both forms' settings.
        Me.Close()
    End Sub

    Private Sub cancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub
End Class
