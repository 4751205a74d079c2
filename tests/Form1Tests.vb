Imports System.Reflection
Imports ScaleTerminal

' Forms and My.Settings are shared by the whole program, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The jobs of the program through Form1 and the Settings dialog as the program creates them, with
''' the layouts of the iSeries stand-in (stubs/iseries-db.sh) and folders of the test's own.
''' </summary>
Public Class Form1Tests
    ''' <summary>
    ''' saved is the program's shared default settings object, so changes made here are what Form1
    ''' and the settings dialog read; Save writes them to storage and Reload reads storage back,
    ''' dropping unsaved changes.
    ''' </summary>
    Private ReadOnly saved As Global.ScaleTerminal.My.MySettings = Global.ScaleTerminal.My.MySettings.Default
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "scaleterminal-tests")
    Private Const Heading As String = "Date,Ticket,Contract,BOL,Vendor,Net Lbs,Net Bu,Price,Amount,Prem,Total Disc,Net Value,MST,MST Disc,TW,TW Disc,FM,FM Disc,Truck,Lot"
    ''' <summary>
    ''' Ticket follows the Alcorn layout with the date in column A; Heading has no date there, so
    ''' parseFile skips it as a heading.
    ''' </summary>
    Private Const Ticket As String = "2026-12-14,10021,C-88,B1,521415,52340,872.33,4.25,3707.40,0.00,12.50,3694.90,15.2,8.10,56,0.00,1.1,0.00,TRK7,L12"
    ' Ticket in the Alcorn layout (A date, B ticket, C contract, ... S vehicle, T lot), in the
    ' order of the second header row; DMG, rocks and the other unmapped fields are empty.
    Private Const Converted As String = "521415,TEST COOP,2026-12-14,C-88,10021,B1,52340,872.33,4.25,3707.40,0.00,12.50,3694.90,15.2,8.10,56,0.00,,,,,1.1,0.00,,,,,,,TRK7,L12,,"

    ''' <summary>
    ''' xUnit builds a new instance for every test, so this runs before each one: the work folder is
    ''' wiped, each export folder is recreated empty, and the state every test starts from is
    ''' written with Save.
    ''' </summary>
    Public Sub New()
        If Directory.Exists(work) Then Directory.Delete(work, True)
        With saved
            .Alcorn = False : .Greenfield = False : .Guardian = False : .valero = False
            ' The connection fields are left blank here, so tests that need layouts call
            ' PointAtStandIn before the form starts.
            .system = "" : .datalib = "" : .userid = "" : .password = ""
            .companyName = "TEST COOP"
            .terminalFiles = Folder("terminal")
            .alcornPath = Folder("alcorn") : .greenfieldPath = Folder("greenfield")
            .guardianPath = Folder("guardian") : .valeroPath = Folder("valero")
            .Save()
        End With
    End Sub

    Private Function Folder(name As String) As String
        Return Directory.CreateDirectory(Path.Combine(work, name)).FullName
    End Function

    ''' <summary>
    ''' These values are set but not saved, so they last only until a Reload. The password goes in
    ''' protected, as the settings dialog stores it, and writeOutRecords unprotects it again for the
    ''' ftp script.
    ''' </summary>
    Private Sub PointAtStandIn()
        saved.system = "localhost" : saved.datalib = "grainlib" : saved.userid = "scale" : saved.password = settings.protectPassword("scale")
    End Sub

    ' The program's start and its pull, each message box they show closed as a user would.
    Private Shared Function Started() As Form1
        Dim form As New Form1
        ' Show runs the form's Load before it returns, so the layouts are loaded and any message
        ' box from a failed load is already closed when Started returns.
        Answering(Of Form)(Nothing, AddressOf form.Show)
        Return form
    End Function

    Private Shared Function Pull(form As Form1, picked As String, type As String) As Integer
        Return Answering(Of Form)(Nothing, Sub() CallPrivate(form, "parseFile", picked, type))
    End Function

    Private Shared Function CallPrivate(form As Form1, name As String, ParamArray args() As Object) As Object
        Return GetType(Form1).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, args)
    End Function

    Private Shared Function Layouts(form As Form1) As Dictionary(Of String, String())
        ' getSetupFiles replaces the dictionary on each load, so the field is read afresh on every
        ' call rather than kept.
        Return GetType(Form1).GetField("terminalLayouts", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

    ''' <summary>
    ''' Runs action, answering each modal window of type T that it opens with answer, as a user
    ''' would, and closing any other (a message box); gives how many there were.
    ''' </summary>
    Private Shared Function Answering(Of T As Form)(answer As Action(Of T), action As Action) As Integer
        ' answered holds every modal form already handled, so one that is still closing on a later
        ' tick is not answered or closed twice.
        Dim answered As New List(Of Form)
        ' Tick runs on the UI thread through the message loop that a modal dialog or message box
        ' keeps running, which is how the handler acts while action is still blocked inside one.
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each open As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso Not answered.Contains(f)).ToList()
                                           answered.Add(open)
                                           If TypeOf open Is T AndAlso answer IsNot Nothing Then answer(open) Else open.Close()
                                       Next
                                   End Sub
            timer.Start()
            ' Leaving Using disposes the timer, so no tick from this test touches the windows of a
            ' later one.
            action()
        End Using
        Return answered.Count
    End Function

    <Fact>
    Public Sub StartShowsTheEnabledTerminalsVersionAndCreatesConverted()
        saved.Alcorn = True
        Using form = Started()
            Assert.Equal("Scale Terminal Interface", form.Text)
            Assert.Equal(GetType(Form1).Assembly.GetName().Version.ToString(), form.Label1.Text)
            Assert.True(form.ButtonAlcorn.Visible)
            Assert.False(form.ButtonGreenfield.Visible Or form.ButtonGuardian.Visible Or form.ButtonValero.Visible)
            Assert.Same(form.TabPage1, form.TabControl1.SelectedTab)
        End Using
        Assert.True(Directory.Exists(Path.Combine(work, "terminal", "converted")))
    End Sub

    <Fact>
    Public Sub StartWithNoTerminalEnabledOpensOnMultipleTerminals()
        Using form = Started()
            Assert.Same(form.TabPage2, form.TabControl1.SelectedTab)
        End Using
    End Sub

    <Fact>
    Public Sub StartWithAnISeriesNameLoadsTheLayoutsOfVterminal()
        PointAtStandIn()
        Using form = Started()
            ' Keys compare by ordinal, so ALCORN and Alcorn are two entries; ordinal order puts
            ' capitals first, so ALCORN precedes Alcorn (L is 76, l is 108) and GUARDIAN precedes
            ' Greenfield (U is 85, r is 114).
            Assert.Equal({"ALCORN", "Alcorn", "GUARDIAN", "Greenfield", "Guardian", "Valero"}, Layouts(form).Keys.OrderBy(Function(k) k, StringComparer.Ordinal))
            ' Each load closes its connection, so reloads leave no more open than the one pooled.
            CallPrivate(form, "getSetupFiles") : CallPrivate(form, "getSetupFiles")
            Using other As New Npgsql.NpgsqlConnection("Host=localhost;Username=scale;Password=scale;Pooling=false")
                other.Open()
                Assert.InRange(CLng(New Npgsql.NpgsqlCommand("select count(*) from pg_stat_activity where usename = current_user and pid <> pg_backend_pid()", other).ExecuteScalar()), 0L, 1L)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AFailedLayoutLoadShowsTheErrorAndTheWindowStillOpens()
        PointAtStandIn()
        ' Only the password is wrong, so the connection is attempted and fails inside
        ' getSetupFiles after the dictionary has already been replaced.
        saved.password = "wrong"
        Dim form As New Form1
        ' Exactly one box: the error shown by the Catch in getSetupFiles.
        Assert.Equal(1, Answering(Of Form)(Nothing, AddressOf form.Show))
        Using form
            Assert.True(form.Visible)
            Assert.Empty(Layouts(form))
        End Using
    End Sub

    <Fact>
    Public Sub FindLayoutGivesZeroBasedColumnsMinusOneForUnknownsAndTheBarePath()
        PointAtStandIn()
        Using form = Started()
            ' Guardian keeps its date in the third column, as the T1,,2026-12-14 line in the pull
            ' test shows, so the zero-based answer is 2.
            Assert.Equal(2L, CallPrivate(form, "findLayout", "Guardian", "ticketDate"))
            ' An unmapped column is stored as -1, so it reads the same as a field name that
            ' findLayout does not know.
            Assert.Equal(-1L, CallPrivate(form, "findLayout", "Alcorn", "DMG"))
            Assert.Equal(-1L, CallPrivate(form, "findLayout", "ALCORN", "Heat"))
            ' Keys are case-sensitive, so the lowercase name matches neither Alcorn nor ALCORN.
            Assert.Equal(-1L, CallPrivate(form, "findLayout", "alcorn", "ticketDate"))
            Assert.Equal("/tickets/alcorn", CallPrivate(form, "findLayout", "ALCORN", "IFSPath"))
        End Using
    End Sub

    <Fact>
    Public Sub ExcelXrefTurnsColumnLettersIntoZeroBasedNumbers()
        Assert.Equal(0L, Form1.excelXref("A"))
        Assert.Equal(25L, Form1.excelXref("z"))
        Assert.Equal(27L, Form1.excelXref("ab"))
        Assert.Equal(701L, Form1.excelXref("ZZ"))
        Assert.Equal("3", Form1.excelXref("3"))
        For Each other In {"", "AAA", "A1", " A"}
            Assert.Equal(-1L, Form1.excelXref(other))
        Next
    End Sub

    <Fact>
    Public Sub SettingsSaveStoresWhatWasTypedAndTheWindowRereadsIt()
        saved.Alcorn = True
        Dim shown As String = Nothing
        Using form = Started()
            Answering(Of settings)(Sub(dialog)
                                       ' shown records what the dialog loaded from the settings
                                       ' before any edit, and is checked after the form closes.
                                       shown = dialog.TextCompany.Text & dialog.CheckAlcorn.Checked & dialog.TextValeroPath.Text
                                       dialog.TextCompany.Text = "NEW COOP"
                                       dialog.CheckValero.Checked = True
                                       dialog.TextValeroPath.Text = "  /exports/valero  "
                                       dialog.TextSystem.Text = "localhost" : dialog.TextDataLibrary.Text = "grainlib"
                                       dialog.TextUserID.Text = "scale" : dialog.TextPassword.Text = "scale"
                                       dialog.ButtonSave.PerformClick()
                                   End Sub, Sub() CallPrivate(form, "SettingsToolStripMenuItem_Click", form, EventArgs.Empty))
            ' After Save the form shows the newly enabled Valero button and reloads the layouts,
            ' which now include Valero from the connection typed in.
            Assert.True(form.ButtonAlcorn.Visible And form.ButtonValero.Visible)
            Assert.Contains("Valero", Layouts(form).Keys)
        End Using
        Assert.Equal("TEST COOPTrue" & Path.Combine(work, "valero"), shown)
        Assert.Equal("/exports/valero", saved.valeroPath)
        ' Reload drops the in-memory values and rereads storage, so the checks after it prove that
        ' Save persisted them.
        saved.Reload()
        Assert.Equal("NEW COOP", saved.companyName)
        Assert.True(saved.valero)
        Assert.Equal("localhost", saved.system)
        ' The password is stored protected, so the typed text does not appear in it.
        Assert.DoesNotContain("scale", saved.password)
    End Sub

    <Fact>
    Public Sub SettingsCancelStoresNothing()
        Using form = Started()
            Answering(Of settings)(Sub(dialog)
                                       dialog.TextCompany.Text = "OTHER COOP"
                                       dialog.CheckAlcorn.Checked = True
                                       dialog.ButtonCancel.PerformClick()
                                   End Sub, Sub() CallPrivate(form, "SettingsToolStripMenuItem_Click", form, EventArgs.Empty))
            Assert.False(form.ButtonAlcorn.Visible)
        End Using
        ' After Reload the values saved by the constructor are back, showing that Cancel wrote
        ' nothing.
        saved.Reload()
        Assert.Equal("TEST COOP", saved.companyName)
        Assert.False(saved.Alcorn)
    End Sub

    <Fact>
    Public Sub PullAlcornFileConvertsTheTicketsWithItsLayout()
        PointAtStandIn()
        Dim picked As String = Path.Combine(Folder("picked"), "alcorn-1214.csv")
        ' The heading and the blank line give no ticket; the quoted 52,340 is one cell to the
        ' parser and is quoted again by csvCell on output.
        File.WriteAllLines(picked, {Heading, Ticket, "", Ticket.Replace("10021", "10022"), Ticket.Replace("52340", """52,340""")})
        Using form = Started()
            Pull(form, picked, "Alcorn")
        End Using
        Dim lines() As String = File.ReadAllLines(Path.Combine(work, "alcorn", "alcorn-1214.csv"))
        ' A single-terminal pull puts the fixed vendor and company in the first header row,
        ' whatever the settings hold.
        Assert.StartsWith(String.Format(",,,Ticket Date,{0},,,521415,PRAIRIE GRAIN COMPANY,", New Date(2026, 12, 14).ToShortDateString()), lines(0))
        Assert.StartsWith("Item Vendor #,Item Vendor Name,Receipt Date,", lines(1))
        ' Rows start after the two header rows; the last, empty one is what the final
        ' writeOutRecords call writes.
        Assert.Equal({Converted, Converted.Replace("10021", "10022"), Converted.Replace("52340", """52,340"""), ""}, lines.Skip(2))
    End Sub

    <Theory>
    <InlineData("Alcorn", "2026-12-14,T1")>
    <InlineData("Greenfield", "T1,2026-12-14")>
    <InlineData("Guardian", "T1,,2026-12-14")>
    <InlineData("Valero", "2026-12-14,T1")>
    Public Sub EachPullButtonWritesIntoItsOwnExportPath(terminal As String, line As String)
        PointAtStandIn()
        Dim picked As String = Path.Combine(Folder("picked"), "tickets.csv")
        ' Each line has its date where that terminal's layout expects it, so the single line
        ' counts as a ticket under the layout named by the theory.
        File.WriteAllLines(picked, {line})
        Using form = Started()
            Pull(form, picked, terminal)
        End Using
        For Each export In {"alcorn", "greenfield", "guardian", "valero"}
            Dim written As String = Path.Combine(work, export, "tickets.csv")
            Assert.Equal(export = terminal.ToLower(), File.Exists(written))
            ' The vendor cell is empty because the line has no vendor column; then come the
            ' company, the date, an empty contract and the ticket T1.
            If File.Exists(written) Then Assert.StartsWith(",TEST COOP,2026-12-14,,T1,", File.ReadAllLines(written)(2))
        Next
    End Sub

    <Fact>
    Public Sub PullTerminalFileConvertsIntoConvertedAndWritesTheFtpScript()
        PointAtStandIn()
        ' Named ALCORN so that a Multi pull picks the ALCORN layout from the file name.
        Dim picked As String = Path.Combine(work, "terminal", "ALCORN.csv")
        File.WriteAllLines(picked, {Heading, Ticket})
        Dim script As String = Path.Combine(Path.GetTempPath(), "ticket.ftps")
        ' Deleting any earlier script makes the read below see only what this pull wrote.
        File.Delete(script)
        Using form = Started()
            ' Starting ticket.bat is Windows's part, which Mono refuses.
            Record.Exception(Sub() Pull(form, picked, "Multi"))
        End Using
        Dim lines() As String = File.ReadAllLines(Path.Combine(work, "terminal", "converted", "ALCORN.csv"))
        Assert.StartsWith(String.Format(",,,Ticket Date,{0},,,{1},TEST COOP,", New Date(2026, 12, 14).ToShortDateString(), saved.vendor), lines(0))
        Assert.Equal(Converted, lines(2))
        ' Built with a backslash as writeOutRecords does, not with Path.Combine, so it matches the
        ' put line character for character.
        Dim convertedPath As String = String.Format("{0}\converted\ALCORN.csv", saved.terminalFiles)
        Assert.Equal({"open localhost", "", "user scale", "scale", "cd /tickets/alcorn", String.Format("put ""{0}"" ""ALCORN.csv""", convertedPath), "quit"}, File.ReadAllLines(script))
        Dim temp As String = Microsoft.VisualBasic.FileIO.SpecialDirectories.Temp
        Assert.Equal({String.Format("ftp -s:""{0}\ticket.ftps"" > ""{0}\ticket.log""", temp)}, File.ReadAllLines(Path.Combine(temp, "ticket.bat")))
    End Sub

    <Fact>
    Public Sub APickedFileOfATerminalWithNoLayoutIsReportedAndNothingIsWritten()
        PointAtStandIn()
        Dim picked As String = Path.Combine(work, "terminal", "NOWHERE.csv")
        File.WriteAllLines(picked, {Ticket})
        Using form = Started()
            ' One message box reports the missing layout, and parseFile returns before opening any
            ' file.
            Assert.Equal(1, Pull(form, picked, "Multi"))
        End Using
        Assert.False(File.Exists(Path.Combine(work, "terminal", "converted", "NOWHERE.csv")))
        Assert.False(File.Exists(Path.Combine(Path.GetTempPath(), "NOWHERE.csv")))
    End Sub

    <Fact>
    Public Sub FileExitEndsTheProgram()
        ' Lets the windows of earlier tests go, so that the search finds the program's own.
        Application.DoEvents()
        Dim program As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ScaleTerminal.exe")
        ' The program runs as its own process under mono, so Exit ending it can be seen through
        ' its exit code.
        Using running As Process = Process.Start(New ProcessStartInfo("mono", """" & program & """") With {.UseShellExecute = False})
            Dim window As String = Xdotool("search --sync --onlyvisible --name ""Scale Terminal Interface""")
            ' A click that comes before the window takes input is lost, so the user clicks again.
            Dim attempts As Integer = 0
            Do
                attempts += 1
                ' The first click opens the File menu and the second picks Exit from its dropdown,
                ' both placed relative to the window.
                Xdotool("sleep 1 mousemove --window " & window & " 29 15 click 1 sleep 0.5 mousemove --window " & window & " 62 61 click 1")
            Loop Until running.WaitForExit(1000) Or attempts = 5
            If Not running.HasExited Then running.Kill()
            Assert.Equal(0, running.ExitCode)
        End Using
    End Sub

    Private Shared Function Xdotool(arguments As String) As String
        Using run As Process = Process.Start(New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            ' Output is read to its end before waiting, so a full output pipe cannot stall
            ' xdotool.
            Dim output As String = run.StandardOutput.ReadToEnd().Trim()
            run.WaitForExit()
            Return output
        End Using
    End Function
End Class
