<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class settings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.CheckGreenfield = New System.Windows.Forms.CheckBox()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonBrowseAlcorn = New System.Windows.Forms.Button()
        Me.TextAlcornPath = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextValeroPath = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ButtonBrowseValero = New System.Windows.Forms.Button()
        Me.TextGuardianPath = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ButtonBrowseGuardian = New System.Windows.Forms.Button()
        Me.TextGreenfieldPath = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonBrowseGreenfield = New System.Windows.Forms.Button()
        Me.CheckValero = New System.Windows.Forms.CheckBox()
        Me.CheckGuardian = New System.Windows.Forms.CheckBox()
        Me.CheckAlcorn = New System.Windows.Forms.CheckBox()
        Me.TextCompany = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextSystem = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextUserID = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextPassword = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextDataLibrary = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ButtonBrowseTerminalFiles = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextTerminalFiles = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckGreenfield
        '
        Me.CheckGreenfield.AutoSize = True
        Me.CheckGreenfield.Location = New System.Drawing.Point(9, 46)
        Me.CheckGreenfield.Name = "CheckGreenfield"
        Me.CheckGreenfield.Size = New System.Drawing.Size(117, 17)
        Me.CheckGreenfield.TabIndex = 3
        Me.CheckGreenfield.Text = "Greenfield Terminal"
        Me.CheckGreenfield.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(326, 343)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(75, 23)
        Me.ButtonSave.TabIndex = 10
        Me.ButtonSave.Text = "Save"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(423, 343)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 11
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonBrowseAlcorn
        '
        Me.ButtonBrowseAlcorn.Location = New System.Drawing.Point(451, 15)
        Me.ButtonBrowseAlcorn.Name = "ButtonBrowseAlcorn"
        Me.ButtonBrowseAlcorn.Size = New System.Drawing.Size(32, 23)
        Me.ButtonBrowseAlcorn.TabIndex = 2
        Me.ButtonBrowseAlcorn.Text = "..."
        Me.ButtonBrowseAlcorn.UseVisualStyleBackColor = True
        '
        'TextAlcornPath
        '
        Me.TextAlcornPath.Location = New System.Drawing.Point(224, 15)
        Me.TextAlcornPath.Name = "TextAlcornPath"
        Me.TextAlcornPath.Size = New System.Drawing.Size(221, 20)
        Me.TextAlcornPath.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(159, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Export Path"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextValeroPath)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.ButtonBrowseValero)
        Me.GroupBox1.Controls.Add(Me.TextGuardianPath)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.ButtonBrowseGuardian)
        Me.GroupBox1.Controls.Add(Me.TextGreenfieldPath)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.ButtonBrowseGreenfield)
        Me.GroupBox1.Controls.Add(Me.CheckValero)
        Me.GroupBox1.Controls.Add(Me.TextAlcornPath)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ButtonBrowseAlcorn)
        Me.GroupBox1.Controls.Add(Me.CheckGuardian)
        Me.GroupBox1.Controls.Add(Me.CheckAlcorn)
        Me.GroupBox1.Controls.Add(Me.CheckGreenfield)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 193)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(499, 132)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Terminals"
        '
        'TextValeroPath
        '
        Me.TextValeroPath.Location = New System.Drawing.Point(224, 97)
        Me.TextValeroPath.Name = "TextValeroPath"
        Me.TextValeroPath.Size = New System.Drawing.Size(221, 20)
        Me.TextValeroPath.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(159, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Export Path"
        '
        'ButtonBrowseValero
        '
        Me.ButtonBrowseValero.Location = New System.Drawing.Point(451, 97)
        Me.ButtonBrowseValero.Name = "ButtonBrowseValero"
        Me.ButtonBrowseValero.Size = New System.Drawing.Size(32, 23)
        Me.ButtonBrowseValero.TabIndex = 11
        Me.ButtonBrowseValero.Text = "..."
        Me.ButtonBrowseValero.UseVisualStyleBackColor = True
        '
        'TextGuardianPath
        '
        Me.TextGuardianPath.Location = New System.Drawing.Point(224, 71)
        Me.TextGuardianPath.Name = "TextGuardianPath"
        Me.TextGuardianPath.Size = New System.Drawing.Size(221, 20)
        Me.TextGuardianPath.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(159, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Export Path"
        '
        'ButtonBrowseGuardian
        '
        Me.ButtonBrowseGuardian.Location = New System.Drawing.Point(451, 71)
        Me.ButtonBrowseGuardian.Name = "ButtonBrowseGuardian"
        Me.ButtonBrowseGuardian.Size = New System.Drawing.Size(32, 23)
        Me.ButtonBrowseGuardian.TabIndex = 8
        Me.ButtonBrowseGuardian.Text = "..."
        Me.ButtonBrowseGuardian.UseVisualStyleBackColor = True
        '
        'TextGreenfieldPath
        '
        Me.TextGreenfieldPath.Location = New System.Drawing.Point(224, 42)
        Me.TextGreenfieldPath.Name = "TextGreenfieldPath"
        Me.TextGreenfieldPath.Size = New System.Drawing.Size(221, 20)
        Me.TextGreenfieldPath.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(159, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Export Path"
        '
        'ButtonBrowseGreenfield
        '
        Me.ButtonBrowseGreenfield.Location = New System.Drawing.Point(451, 42)
        Me.ButtonBrowseGreenfield.Name = "ButtonBrowseGreenfield"
        Me.ButtonBrowseGreenfield.Size = New System.Drawing.Size(32, 23)
        Me.ButtonBrowseGreenfield.TabIndex = 5
        Me.ButtonBrowseGreenfield.Text = "..."
        Me.ButtonBrowseGreenfield.UseVisualStyleBackColor = True
        '
        'CheckValero
        '
        Me.CheckValero.AutoSize = True
        Me.CheckValero.Location = New System.Drawing.Point(9, 97)
        Me.CheckValero.Name = "CheckValero"
        Me.CheckValero.Size = New System.Drawing.Size(99, 17)
        Me.CheckValero.TabIndex = 9
        Me.CheckValero.Text = "Valero Terminal"
        Me.CheckValero.UseVisualStyleBackColor = True
        '
        'CheckGuardian
        '
        Me.CheckGuardian.AutoSize = True
        Me.CheckGuardian.Location = New System.Drawing.Point(9, 73)
        Me.CheckGuardian.Name = "CheckGuardian"
        Me.CheckGuardian.Size = New System.Drawing.Size(112, 17)
        Me.CheckGuardian.TabIndex = 6
        Me.CheckGuardian.Text = "Guardian Terminal"
        Me.CheckGuardian.UseVisualStyleBackColor = True
        '
        'CheckAlcorn
        '
        Me.CheckAlcorn.AutoSize = True
        Me.CheckAlcorn.Location = New System.Drawing.Point(9, 19)
        Me.CheckAlcorn.Name = "CheckAlcorn"
        Me.CheckAlcorn.Size = New System.Drawing.Size(99, 17)
        Me.CheckAlcorn.TabIndex = 0
        Me.CheckAlcorn.Text = "Alcorn Terminal"
        Me.CheckAlcorn.UseVisualStyleBackColor = True
        '
        'TextCompany
        '
        Me.TextCompany.Location = New System.Drawing.Point(113, 126)
        Me.TextCompany.Name = "TextCompany"
        Me.TextCompany.Size = New System.Drawing.Size(165, 20)
        Me.TextCompany.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 126)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Company Name:"
        '
        'TextSystem
        '
        Me.TextSystem.Location = New System.Drawing.Point(113, 18)
        Me.TextSystem.Name = "TextSystem"
        Me.TextSystem.Size = New System.Drawing.Size(165, 20)
        Me.TextSystem.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "iSeries Name or IP:"
        '
        'TextUserID
        '
        Me.TextUserID.Location = New System.Drawing.Point(113, 44)
        Me.TextUserID.MaxLength = 10
        Me.TextUserID.Name = "TextUserID"
        Me.TextUserID.Size = New System.Drawing.Size(103, 20)
        Me.TextUserID.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 13)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "User ID:"
        '
        'TextPassword
        '
        Me.TextPassword.Location = New System.Drawing.Point(114, 70)
        Me.TextPassword.Name = "TextPassword"
        Me.TextPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextPassword.Size = New System.Drawing.Size(165, 20)
        Me.TextPassword.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 73)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 13)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Password:"
        '
        'TextDataLibrary
        '
        Me.TextDataLibrary.Location = New System.Drawing.Point(114, 96)
        Me.TextDataLibrary.MaxLength = 10
        Me.TextDataLibrary.Name = "TextDataLibrary"
        Me.TextDataLibrary.Size = New System.Drawing.Size(103, 20)
        Me.TextDataLibrary.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 99)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 13)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Data Library:"
        '
        'ButtonBrowseTerminalFiles
        '
        Me.ButtonBrowseTerminalFiles.Location = New System.Drawing.Point(340, 152)
        Me.ButtonBrowseTerminalFiles.Name = "ButtonBrowseTerminalFiles"
        Me.ButtonBrowseTerminalFiles.Size = New System.Drawing.Size(32, 23)
        Me.ButtonBrowseTerminalFiles.TabIndex = 7
        Me.ButtonBrowseTerminalFiles.Text = "..."
        Me.ButtonBrowseTerminalFiles.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 155)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 13)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "Terminal Files:"
        '
        'TextTerminalFiles
        '
        Me.TextTerminalFiles.Location = New System.Drawing.Point(113, 152)
        Me.TextTerminalFiles.Name = "TextTerminalFiles"
        Me.TextTerminalFiles.Size = New System.Drawing.Size(221, 20)
        Me.TextTerminalFiles.TabIndex = 6
        '
        'settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(543, 388)
        Me.Controls.Add(Me.TextTerminalFiles)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.ButtonBrowseTerminalFiles)
        Me.Controls.Add(Me.TextDataLibrary)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TextPassword)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextUserID)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextSystem)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextCompany)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonSave)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "settings"
        Me.Text = "Settings"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckGreenfield As CheckBox
    Friend WithEvents ButtonSave As Button
    Friend WithEvents ButtonCancel As Button
    Friend WithEvents ButtonBrowseAlcorn As Button
    Friend WithEvents TextAlcornPath As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents CheckGuardian As CheckBox
    Friend WithEvents CheckAlcorn As CheckBox
    Friend WithEvents CheckValero As CheckBox
    Friend WithEvents TextValeroPath As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ButtonBrowseValero As Button
    Friend WithEvents TextGuardianPath As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ButtonBrowseGuardian As Button
    Friend WithEvents TextGreenfieldPath As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ButtonBrowseGreenfield As Button
    Friend WithEvents TextCompany As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TextSystem As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents TextUserID As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents TextPassword As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TextDataLibrary As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents ButtonBrowseTerminalFiles As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents TextTerminalFiles As TextBox
End Class
