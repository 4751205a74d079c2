Imports System.Data.OleDb

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns Long -1 when the terminal or the field name is not found, otherwise a Long position.
    ''' The exception is "IFSPath", which returns the path as a String, so callers get Object and
    ''' must handle both types.
    ''' </summary>
    Private Function findLayout(terminal As String, tField As String)
        ' Lookup is exact and case-sensitive and does not trim, so terminal must match the trimmed
        ' vtsite text.
        Dim result As Long = -1
        ' A terminal with no entry skips the Select, so the call gives -1, the same value as an
        ' unknown field name or an unmapped column. Each stored field position is a zero-based
        ' column number that getSetupFiles wrote into the array as text, and CLng turns it back
        ' into a Long.
        If terminalLayouts.ContainsKey(terminal) Then
            'value is array of field location
            Dim values() As String = terminalLayouts.Item(terminal)
            ' Field names must match exactly, including the spelling "Vechicle", and an unknown
            ' name falls through to -1.
            Select Case tField
                ' Example: a layout whose vtrdate holds the letter C was stored as 2 by excelXref,
                ' so findLayout(terminal, "ticketDate") gives 2L, and parseFile then reads each
                ' ticket's date from cells(2).
                Case "ticketDate"
                    ' Indexes follow the array built in getSetupFiles, and index 0 is the terminal
                    ' key, so the first field is at 1.
                    result = CLng(values(1))
                Case "vendor"
                    result = CLng(values(2))
                Case "contractNumber"
                    result = CLng(values(3))
                Case "ticketNumber"
                    result = CLng(values(4))
                Case "bol"
                    result = CLng(values(5))
                Case "netLBS"
                    result = CLng(values(6))
                Case "netBu"
                    result = CLng(values(7))
                Case "grossPrice"
                    result = CLng(values(8))
                Case "grossAmt"
                    result = CLng(values(9))
                Case "premAmt"
                    result = CLng(values(10))
                Case "totalDisc"
                    result = CLng(values(11))
                Case "netValue"
                    result = CLng(values(12))
                Case "MST"
                    result = CLng(values(13))
                Case "MSTdisc"
                    result = CLng(values(14))
                Case "TW"
                    result = CLng(values(15))
                Case "TWdisc"
                    result = CLng(values(16))
                Case "DMG"
                    result = CLng(values(17))
                Case "DMGdisc"
                    result = CLng(values(18))
                Case "HTdmg"
                    result = CLng(values(19))
                Case "HTdmgDisc"
                    result = CLng(values(20))
                Case "FM"
                    result = CLng(values(21))
                Case "FMdisc"
                    result = CLng(values(22))
                Case "Rockdisc"
                    result = CLng(values(23))
                Case "Bugdisc"
                    result = CLng(values(24))
                Case "SourDisc"
                    result = CLng(values(25))
                Case "CofoDisc"
                    result = CLng(values(26))
                ' Filled from the vtheatdsc column.
                Case "MustDisc"
                    result = CLng(values(27))
                ' parseFile asks for this exact name, so the vehicle number lands in the Vehicle #
                ' column; renaming just one side makes the lookup give -1 and leaves that column
                ' empty.
                Case "Vechicle"
                    result = CLng(values(28))
                Case "LotRef"
                    result = CLng(values(29))
                ' This is the only branch that gives a String; parseFile passes it on as the
                ' ifspath argument of writeOutRecords, which writes it into the cd line of the ftp
                ' script.
                Case "IFSPath"
                    ' Single quotes are removed from the path before it is returned.
                    Return values(30).Replace("'", "")
                Case "Splits"
                    result = CLng(values(31))
                Case "Vomitox"
                    ' Index 32 is the last element of the 33-element array that getSetupFiles
                    ' builds for every row, so each index read above exists for any loaded
                    ' terminal.
                    result = CLng(values(32))
            End Select
        End If

        ' Return the result
        Return result
    End Function

    ''' <summary>
    ''' Rebuilds terminalLayouts from the vterminal table, one entry per row.
    ''' </summary>
    Private Sub getSetupFiles()
        ' Both start as Nothing outside the Try, so that Finally can tell which of them was
        ' created before a failure and close only those.
        Dim connection As OleDbConnection = Nothing
        Dim myReader As OleDbDataReader = Nothing
        Try
            ' A new dictionary replaces the old one, so layouts from an earlier load are gone even
            ' if this load fails partway.
            terminalLayouts = New Dictionary(Of String, String())()
            Dim sql As String
            Dim command As OleDbCommand
            ' The columns are read back by name below, so their order in this select does not tie
            ' to the array order; that order comes only from the Add call.
            sql = "select vtsite,vtrdate,vtvend,vtctno,vttkno,vtbol,vtnlbs,vtnbu,vtgprice,vtgamt,vtpremamt,vttotdsc,vtnetval,vtmst,vtmstdsc,vttw,vttwdsc,vtdmg,vtdmgdsc,vthtdmg,vthtdsc,vtfm,vtfmdsc,vtrkdsc,vtbgdsc,vtsrdsc,vtcofodsc,vtheatdsc,vtvhcl,vtlotref,vtpath,vtsplits,vtvom from vterminal"
            ' conn is the connection string held by the form; when Open fails on it, for example
            ' with a wrong password, the Catch below shows one message and terminalLayouts stays
            ' empty.
            connection = New OleDbConnection(conn)
            command = New OleDbCommand(sql)
            command.Connection = connection
            ' A connection made on the line above starts closed, so Open runs on every load.
            If connection.State <> ConnectionState.Open Then
                connection.Open()
            End If
            myReader = command.ExecuteReader
            While (myReader.Read())
                ' The locals are declared inside the loop, so each row starts from zero and one
                ' terminal's values never carry into the next. All but key and IFSPath are Long,
                ' so a numeric text that excelXref returns, such as "3", becomes the number 3
                ' here.
                Dim key As String = ""
                Dim ticketDate As Long = 0
                Dim vendor As Long = 0
                Dim contractNumber As Long = 0
                Dim ticketNumber As Long = 0
                Dim bol As Long = 0
                Dim netLBS As Long = 0
                Dim netBu As Long = 0
                Dim grossPrice As Long = 0
                Dim grossAmt As Long = 0
                Dim premAmt As Long = 0
                Dim totalDisc As Long = 0
                Dim netValue As Long = 0
                Dim MST As Long = 0
                Dim MSTdisc As Long = 0
                Dim TW As Long = 0
                Dim TWdisc As Long = 0
                Dim DMG As Long = 0
                Dim DMGdisc As Long = 0
                Dim HTdmg As Long = 0
                Dim HTdmgDisc As Long = 0
                Dim FM As Long = 0
                Dim FMdisc As Long = 0
                Dim Rockdisc As Long = 0
                Dim Bugdisc As Long = 0
                Dim SourDisc As Long = 0
                Dim CofoDisc As Long = 0
                Dim MustDisc As Long = 0
                Dim Vechicle As Long = 0
                Dim LotRef As Long = 0
                Dim IFSPath As String = ""
                Dim Splits As Long = 0
                Dim Vomitox As Long = 0

                ' Trimmed so that padding around vtsite does not become part of the key.
                key = Trim(myReader("vtsite"))
                ' excelXref turns a spreadsheet column letter into a zero-based index: A gives 0,
                ' Z 25, AB 27 and ZZ 701, while an empty or malformed value such as "A1" gives -1,
                ' which findLayout later hands on as an unmapped field.
                ticketDate = excelXref(myReader("vtrdate"))
                vendor = excelXref(myReader("vtvend"))
                contractNumber = excelXref(myReader("vtctno"))
                ticketNumber = excelXref(myReader("vttkno"))
                bol = excelXref(myReader("vtbol"))
                netLBS = excelXref(myReader("vtnlbs"))
                netBu = excelXref(myReader("vtnbu"))
                grossPrice = excelXref(myReader("vtgprice"))
                grossAmt = excelXref(myReader("vtgamt"))
                premAmt = excelXref(myReader("vtpremamt"))
                totalDisc = excelXref(myReader("vttotdsc"))
                netValue = excelXref(myReader("vtnetval"))
                MST = excelXref(myReader("vtmst"))
                MSTdisc = excelXref(myReader("vtmstdsc"))
                TW = excelXref(myReader("vttw"))
                TWdisc = excelXref(myReader("vttwdsc"))
                DMG = excelXref(myReader("vtdmg"))
                DMGdisc = excelXref(myReader("vtdmgdsc"))
                HTdmg = excelXref(myReader("vthtdmg"))
                HTdmgDisc = excelXref(myReader("vthtdsc"))
                FM = excelXref(myReader("vtfm"))
                FMdisc = excelXref(myReader("vtfmdsc"))
                Rockdisc = excelXref(myReader("vtrkdsc"))
                Bugdisc = excelXref(myReader("vtbgdsc"))
                SourDisc = excelXref(myReader("vtsrdsc"))
                CofoDisc = excelXref(myReader("vtcofodsc"))
                MustDisc = excelXref(myReader("vtheatdsc"))
                Vechicle = excelXref(myReader("vtvhcl"))
                LotRef = excelXref(myReader("vtlotref"))
                ' The path is stored as read and does not go through excelXref like the other
                ' columns.
                IFSPath = myReader("vtPath")
                Splits = excelXref(myReader("vtsplits"))
                Vomitox = excelXref(myReader("vtvom"))
                ' Element order must match the indexes in findLayout. A duplicate trimmed vtsite
                ' makes Add throw, and loading stops at that row.
                terminalLayouts.Add(key, New String() {key, ticketDate, vendor, contractNumber, ticketNumber, bol,
                                                       netLBS, netBu, grossPrice, grossAmt, premAmt, totalDisc, netValue,
                                                       MST, MSTdisc, TW, TWdisc, DMG, DMGdisc, HTdmg, HTdmgDisc,
                                                       FM, FMdisc, Rockdisc, Bugdisc, SourDisc, CofoDisc, MustDisc,
                                                       Vechicle, LotRef, IFSPath, Splits, Vomitox})


            End While
        Catch ex As Exception
            ' Any failure shows the full exception text, and rows read before it stay in
            ' terminalLayouts.
            MsgBox(ex.ToString)
        Finally
            ' The reader and the connection are closed whether the load ends or stops partway.
            If myReader IsNot Nothing Then myReader.Close()
            ' The reader is closed first because an open reader still occupies its connection;
            ' closing the connection then ends this load's hold on it, so repeated loads do not
            ' pile up open connections.
            If connection IsNot Nothing Then connection.Close()
        End Try
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is disposed only on an explicit Dispose, not from the finalizer, where the
        ' managed objects it holds may already be gone.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Dispose sits in Finally so the form's own cleanup still runs when disposing
            ' the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ButtonValero = New System.Windows.Forms.Button()
        Me.ButtonGuardian = New System.Windows.Forms.Button()
        Me.ButtonAlcorn = New System.Windows.Forms.Button()
        Me.ButtonGreenfield = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ButtonMultiTerminals = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(416, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.SettingsToolStripMenuItem.Text = "&Settings"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.ExitToolStripMenuItem.Text = "&Exit"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 27)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(392, 244)
        Me.TabControl1.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ButtonValero)
        Me.TabPage1.Controls.Add(Me.ButtonGuardian)
        Me.TabPage1.Controls.Add(Me.ButtonAlcorn)
        Me.TabPage1.Controls.Add(Me.ButtonGreenfield)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(384, 218)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Individual Terminals"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ButtonValero
        '
        Me.ButtonValero.Location = New System.Drawing.Point(177, 127)
        Me.ButtonValero.Name = "ButtonValero"
        Me.ButtonValero.Size = New System.Drawing.Size(107, 30)
        Me.ButtonValero.TabIndex = 8
        Me.ButtonValero.Text = "Pull Valero File"
        Me.ButtonValero.UseVisualStyleBackColor = True
        '
        'ButtonGuardian
        '
        Me.ButtonGuardian.Location = New System.Drawing.Point(177, 73)
        Me.ButtonGuardian.Name = "ButtonGuardian"
        Me.ButtonGuardian.Size = New System.Drawing.Size(107, 30)
        Me.ButtonGuardian.TabIndex = 7
        Me.ButtonGuardian.Text = "Pull Guardian File"
        Me.ButtonGuardian.UseVisualStyleBackColor = True
        '
        'ButtonAlcorn
        '
        Me.ButtonAlcorn.Location = New System.Drawing.Point(37, 127)
        Me.ButtonAlcorn.Name = "ButtonAlcorn"
        Me.ButtonAlcorn.Size = New System.Drawing.Size(107, 30)
        Me.ButtonAlcorn.TabIndex = 6
        Me.ButtonAlcorn.Text = "Pull Alcorn File"
        Me.ButtonAlcorn.UseVisualStyleBackColor = True
        '
        'ButtonGreenfield
        '
        Me.ButtonGreenfield.Location = New System.Drawing.Point(37, 73)
        Me.ButtonGreenfield.Name = "ButtonGreenfield"
        Me.ButtonGreenfield.Size = New System.Drawing.Size(107, 30)
        Me.ButtonGreenfield.TabIndex = 5
        Me.ButtonGreenfield.Text = "Pull Greenfield File"
        Me.ButtonGreenfield.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ButtonMultiTerminals)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(384, 218)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Multiple Terminals"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ButtonMultiTerminals
        '
        Me.ButtonMultiTerminals.Location = New System.Drawing.Point(103, 87)
        Me.ButtonMultiTerminals.Name = "ButtonMultiTerminals"
        Me.ButtonMultiTerminals.Size = New System.Drawing.Size(107, 30)
        Me.ButtonMultiTerminals.TabIndex = 6
        Me.ButtonMultiTerminals.Text = "Pull Terminal File"
        Me.ButtonMultiTerminals.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(345, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Label1"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(416, 283)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.Text = "Scale Terminal Interface"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
