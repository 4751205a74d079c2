''' <summary>
''' Shows the program's saved settings in a dialog and writes them back when the user saves. The
''' controls are filled from My.Settings when the form loads; nothing goes back to My.Settings until
''' Save is clicked, so folder choices and typed edits stay in the form until then. The password
''' passes through protectPassword on save and unprotectPassword on load, so the setting holds
''' Base64 text of UTF-8 bytes encrypted for the current Windows user. Save closes the dialog with
''' DialogResult.OK and Cancel with DialogResult.Cancel, so a caller can tell whether new values
''' were stored.
''' </summary>
Public Class settings
    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        With My.Settings
            .Greenfield = CheckGreenfield.Checked
            .Guardian = CheckGuardian.Checked
            .Alcorn = CheckAlcorn.Checked
            ' Export paths are trimmed before saving. Company, system, library, user and
            ' terminal-files values are stored exactly as typed, the password protected for the user.
            .alcornPath = TextAlcornPath.Text.Trim
            .greenfieldPath = TextGreenfieldPath.Text.Trim
            .guardianPath = TextGuardianPath.Text.Trim
            .valeroPath = TextValeroPath.Text.Trim
            .valero = CheckValero.Checked
            .companyName = TextCompany.Text
            .system = TextSystem.Text
            .datalib = TextDataLibrary.Text
            .userid = TextUserID.Text
            .password = protectPassword(TextPassword.Text)
            .terminalFiles = TextTerminalFiles.Text
            ' Writes the assigned values to the user's settings store before the form closes.
            .Save()
        End With
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub loadSettings()
        With My.Settings
            CheckGreenfield.Checked = .Greenfield
            CheckAlcorn.Checked = .Alcorn
            CheckGuardian.Checked = .Guardian
            CheckValero.Checked = .valero
            TextAlcornPath.Text = .alcornPath
            TextValeroPath.Text = .valeroPath
            TextGuardianPath.Text = .guardianPath
            TextGreenfieldPath.Text = .greenfieldPath
            TextCompany.Text = .companyName
            TextSystem.Text = .system
            TextUserID.Text = .userid
            ' Whatever unprotectPassword returns is shown as it is, and the next Save encrypts
            ' exactly that text again.
            TextPassword.Text = unprotectPassword(.password)
            TextDataLibrary.Text = .datalib
            TextTerminalFiles.Text = .terminalFiles
        End With
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' My.Settings is left untouched here, so edits made in the form are dropped.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Encrypts the password for the current user, so that the settings file does not hold it in
    ''' plain text.
    ''' </summary>
    Friend Shared Function protectPassword(password As String) As String
        ' No extra entropy is passed, so the same Windows user account is all that decryption
        ' needs. Example: "abc" becomes 3 UTF-8 bytes, DPAPI turns them into a larger encrypted
        ' blob, and Base64 makes that blob storable as a string setting.
        Return Convert.ToBase64String(ProtectedData.Protect(Encoding.UTF8.GetBytes(password), Nothing, DataProtectionScope.CurrentUser))
    End Function

    ''' <summary>
    ''' Gives back the password that protectPassword stored. A password saved before it was
    ''' protected is still plain text, and is given back as it is.
    ''' </summary>
    Friend Shared Function unprotectPassword(stored As String) As String
        Try
            ' Undoes protectPassword in reverse order: Base64 decode, DPAPI unprotect, UTF-8
            ' decode. Plain text usually fails at FromBase64String. Text that happens to be valid
            ' Base64 fails at Unprotect instead. The Catch handles both failures.
            Return Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(stored), Nothing, DataProtectionScope.CurrentUser))
        Catch ex As Exception
            Return stored
        End Try
    End Function

    Private Sub settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Fills every control from My.Settings before the form is first shown.
        loadSettings()
    End Sub

    Private Sub ButtonBrowseAlcorn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowseAlcorn.Click
        ' The text box changes only when the user picks a folder with OK; cancelling the browser
        ' keeps the current path.
        With New FolderBrowserDialog
            If (.ShowDialog = DialogResult.OK) Then
                TextAlcornPath.Text = .SelectedPath
            End If
        End With
    End Sub

    Private Sub ButtonBrowseGreenfield_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowseGreenfield.Click
        With New FolderBrowserDialog
            If (.ShowDialog = DialogResult.OK) Then
                TextGreenfieldPath.Text = .SelectedPath
            End If
        End With
    End Sub

    Private Sub ButtonBrowseGuardian_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowseGuardian.Click
        With New FolderBrowserDialog
            If (.ShowDialog = DialogResult.OK) Then
                TextGuardianPath.Text = .SelectedPath
            End If
        End With
    End Sub

    Private Sub ButtonBrowseValero_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowseValero.Click
        With New FolderBrowserDialog
            If (.ShowDialog = DialogResult.OK) Then
                TextValeroPath.Text = .SelectedPath
            End If
        End With
    End Sub

    Private Sub ButtonBrowseTerminalFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowseTerminalFiles.Click
        ' A chosen folder replaces the whole text box, discarding anything typed there.
        With New FolderBrowserDialog
            If (.ShowDialog = DialogResult.OK) Then
                TextTerminalFiles.Text = .SelectedPath
            End If
        End With
    End Sub
End Class
