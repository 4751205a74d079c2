' Lets the user pick a CSV file for one of several feed sources and passes the file path to
' parseFile with a source tag. On load, the form shows the application version and applies the
' saved settings: which feed buttons are visible, the company name, and an IBMDA400 OLE DB
' connection string built from the stored system, library, user and password. It also makes sure a
' "converted" subfolder exists under the terminal files folder. When no feed is enabled, the
' second tab opens first. The settings dialog reapplies the same settings when it closes with OK.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Private terminalLayouts As Dictionary(Of String, String()) = New Dictionary(Of String, String())
    Dim _fileType As String
    ''' <summary>
    ''' Used unless the companyName setting holds non-blank text.
    ''' </summary>
    Dim _company As String = "SAMPLE COOPERATIVE"

    ''' <summary>
    ''' Stays Nothing while the system setting is empty, and getSetupFiles is not called in that
    ''' case.
    ''' </summary>
    Dim conn As String
    Dim convertedFile As StreamWriter

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonValero As System.Windows.Forms.Button
    Friend WithEvents ButtonAlcorn As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "general"

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.Text = My.Application.Info.Version.ToString

        loadsettings()

        Try
            ' Creating a folder that already exists does not fail; any other failure, such as a
            ' blank or invalid path, is swallowed so the form still opens.
            My.Computer.FileSystem.CreateDirectory(My.Settings.terminalFiles & "\converted\")
        Catch ex As Exception
            'nobody cares, leave it alone..
        End Try

    End Sub

    Private Sub loadsettings()
        With My.Settings

            ' Becomes True if any of the four feed flags is set; each chained check runs only
            ' while the result is still False, so with only valero set the test falls through to
            ' the last line.
            Dim wasSetupBefore As Boolean = False
            If .Greenfield Then wasSetupBefore = True
            If Not wasSetupBefore Then If .Alcorn Then wasSetupBefore = True
            If Not wasSetupBefore Then If .Guardian Then wasSetupBefore = True
            If Not wasSetupBefore Then If .valero Then wasSetupBefore = True

            ButtonGreenfield.Visible = .Greenfield
            ButtonAlcorn.Visible = .Alcorn
            ButtonGuardian.Visible = .Guardian
            ButtonValero.Visible = .valero
            If Trim(.companyName) <> "" Then _company = .companyName

            If .system <> "" Then
                ' The library name is upper-cased, and the stored password goes through
                ' settings.unprotectPassword before it is put into the string.
                conn = "Provider=IBMDA400;Data Source=" & Trim(.system) & ";Default Collection=" & Trim(.datalib).ToUpper() & ";User ID=" & Trim(.userid) & ";Password=" & Trim(settings.unprotectPassword(.password)) & ";Block Size=128"
                getSetupFiles()
            End If

            ' With no feed enabled, the user lands on the second tab.
            If Not wasSetupBefore Then TabControl1.SelectedTab = TabPage2

        End With
    End Sub

#End Region

#Region "Feed Menus"

    Private Sub ButtonAlcorn_Click(sender As System.Object, e As System.EventArgs) Handles ButtonAlcorn.Click
        Dim dlg As New OpenFileDialog
        With dlg
            .Multiselect = False
            .Filter = "CSV files (*.csv)|*.csv"
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                parseFile(.FileName, "Alcorn")
            End If
        End With

    End Sub

    Private Sub ButtonGreenfield_Click(sender As System.Object, e As System.EventArgs) Handles ButtonGreenfield.Click
        Dim dlg As New OpenFileDialog
        With dlg
            .Multiselect = False
            .Filter = "CSV files (*.csv)|*.csv"
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                parseFile(.FileName, "Greenfield")
            End If
        End With
    End Sub

    Private Sub ButtonGuardian_Click(sender As System.Object, e As System.EventArgs) Handles ButtonGuardian.Click
        Dim dlg As New OpenFileDialog
        With dlg
            .Multiselect = False
            .Filter = "CSV files (*.csv)|*.csv"
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                parseFile(.FileName, "Guardian")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Only this dialog starts in the configured terminal files folder; the other feed dialogs open
    ''' at the default location.
    ''' </summary>
    Private Sub ButtonMultiTerminals_Click(sender As System.Object, e As System.EventArgs) Handles ButtonMultiTerminals.Click
        Dim dlg As New OpenFileDialog
        With dlg
            If My.Settings.terminalFiles.Trim <> "" Then
                .InitialDirectory = My.Settings.terminalFiles
            End If
            .Multiselect = False
            .Filter = "CSV files (*.csv)|*.csv"
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                parseFile(.FileName, "Multi")
            End If
        End With
    End Sub

    Private Sub ButtonValero_Click(sender As System.Object, e As System.EventArgs) Handles ButtonValero.Click
        Dim dlg As New OpenFileDialog
        With dlg
            .Multiselect = False
            .Filter = "CSV files (*.csv)|*.csv"
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                parseFile(.FileName, "Valero")
            End If
        End With
    End Sub


#End Region

    ''' <summary>
    ''' End stops the process at once, so the form's closing events do not run.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub

    Private Sub SettingsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SettingsToolStripMenuItem.Click
        Dim frm As New settings
        ' Settings are reapplied only on OK, which resets button visibility and rebuilds conn; the
        ' dialog is disposed afterwards because a form shown with ShowDialog is not disposed when
        ' it closes.
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            loadsettings()
        End If
        frm.Dispose()
    End Sub

End Class
