' Converts one terminal's ticket CSV into a file with two header rows and one row per ticket, and
' uploads Multi files by FTP. parseFile maps each output field to a source column through
' findLayout, reads the CSV with TextFieldParser and passes each ticket row to writeOutRecords.
' writeOutRecords owns the shared convertedFile writer: a call with writeHeader True creates the
' temp file and writes both headers, later calls append, and the finalRecord call closes it and
' moves it to the folder chosen by _fileType. For Multi files it then runs the Windows ftp client
' from a generated script and batch file, and checks the client's log for success.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Converts the picked CSV with its terminal's layout into one row per ticket, in the order of
    ''' headerRow2. The individual buttons pass their terminal as type; Multi files are named after
    ''' their terminal, so ALCORN.csv uses the vtsite ALCORN.
    ''' </summary>
    Private Sub parseFile(fname As String, type As String)
        ' writeOutRecords reads _fileType to choose header row 1 and the destination, so it must
        ' be set before the first write.
        _fileType = type
        Dim terminal As String = If(type = "Multi", Path.GetFileNameWithoutExtension(fname), type)
        ' A missing ticketDate mapping (-1) is treated as having no layout for the terminal at
        ' all.
        Dim dateCol As Long = findLayout(terminal, "ticketDate")
        If dateCol = -1 Then
            MsgBox(String.Format("There is no layout for terminal {0}.", terminal))
            Return
        End If

        ' Item Vendor Name is the company, inserted after the vendor. Heat Disc has no field, so
        ' its "" gives -1 and an empty cell, as does any field the layout leaves unmapped.
        Dim fields() As String = {"vendor", "ticketDate", "contractNumber", "ticketNumber", "bol", "netLBS", "netBu",
                                  "grossPrice", "grossAmt", "premAmt", "totalDisc", "netValue", "MST", "MSTdisc", "TW", "TWdisc",
                                  "DMG", "DMGdisc", "HTdmg", "HTdmgDisc", "FM", "FMdisc", "Rockdisc", "Bugdisc", "SourDisc",
                                  "CofoDisc", "MustDisc", "", "Vechicle", "LotRef", "Splits", "Vomitox"}
        ' columns keeps the order of fields, one index per entry, so each row lines up with
        ' headerRow2 once the company is inserted: 32 fields plus the company give its 33 named
        ' columns.
        Dim columns As New List(Of Long)
        For Each field As String In fields
            columns.Add(findLayout(terminal, field))
        Next
        Dim firstTicket As Boolean = True
        ' If no line is a ticket, ticketDate keeps the default Date value, and that value appears
        ' in header row 1.
        Dim ticketDate As Date

        Using parser As FileIO.TextFieldParser = My.Computer.FileSystem.OpenTextFieldParser(fname, ",")
            While Not parser.EndOfData
                Dim cells() As String = parser.ReadFields()
                ' Only lines whose ticketDate cell is a date are tickets; headings are skipped.
                If cells Is Nothing OrElse dateCol >= cells.Length OrElse Not IsDate(cells(dateCol)) Then Continue While

                Dim row As New List(Of String)
                For Each col As Long In columns
                    ' An unmapped (-1) or out-of-range index yields an empty cell, so a short line
                    ' doesn't throw.
                    row.Add(csvCell(If(col >= 0 AndAlso col < cells.Length, cells(col), "")))
                Next
                ' Inserting at index 1 shifts ticketDate and every later field one place right, so
                ' vendor stays column 0 and the company becomes column 1.
                row.Insert(1, csvCell(_company))

                ' Only the first ticket's date is used, because the header holding it is written
                ' on that first call.
                If firstTicket Then ticketDate = CDate(cells(dateCol))
                writeOutRecords(Path.GetFileName(fname), ticketDate, firstTicket, String.Join(",", row), False)
                firstTicket = False
            End While
        End Using

        ' The final call closes and places the file; with no ticket it opens it too, so the file
        ' holds the header rows alone.
        writeOutRecords(Path.GetFileName(fname), ticketDate, firstTicket, "", True, findLayout(terminal, "IFSPath"))
    End Sub

    ''' <summary>
    ''' Quotes a cell that holds a comma or a quote, so that it stays one column of the row.
    ''' </summary>
    Private Shared Function csvCell(text As String) As String
        ' For example, a"b,c becomes "a""b,c": inner quotes are doubled and the whole value is
        ' wrapped.
        If text.Contains(",") OrElse text.Contains("""") Then Return """" & text.Replace("""", """""") & """"
        Return text
    End Function

    Private Sub writeOutRecords(fname As String, ticketDate As Date, writeHeader As Boolean, fileRow As String, finalRecord As Boolean, Optional ifspath As String = "")
        ' The temp file takes the source file's name, so it overwrites an earlier temp file of the
        ' same name.
        Dim tmpFile = String.Format("{0}\{1}", My.Computer.FileSystem.SpecialDirectories.Temp, fname)
        Dim filePath As String = Nothing

        Dim headerRow1 As String, headerRow2 As String

        headerRow2 = "Item Vendor #,Item Vendor Name,Receipt Date,Contract,Scale Tkt,BOL #,Net Lbs,Net Bushels,Gross Price, Gross Amt , Prem , Total Disc , Net Value ,MST, MST Disc ,TW, TW Disc ,DMG, DMG Disc ,HT DMG, HT DMG Disc ,FM, FM Disc , Rocks Disc , Bugs Disc , Sour Disc , Cofo Disc , Musty Disc , Heat Disc ,Vehicle #,Lot #,Splits,Vomitox,,,,,,,,"

        ' Single-terminal files get fixed vendor values in header row 1; Multi files take vendor
        ' and company name from settings.
        If _fileType <> "Multi" Then
            headerRow1 = String.Format(",,,Ticket Date,{0},,,521415,PRAIRIE GRAIN COMPANY,,,,,Grades,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,", ticketDate.ToShortDateString())
        Else
            headerRow1 = String.Format(",,,Ticket Date,{0},,,{1},{2},,,,,Grades,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,", ticketDate.ToShortDateString(), My.Settings.vendor, csvCell(My.Settings.companyName))
        End If

        If writeHeader Then
            ' The writer is kept in the convertedFile field so that later calls, which don't open
            ' it, can keep appending.
            convertedFile = New StreamWriter(tmpFile)
            convertedFile.WriteLine(headerRow1)
            convertedFile.WriteLine(headerRow2)
        End If

        ' Empty rows are skipped unless this is the final call; the final call still writes its
        ' empty fileRow as a blank last line.
        If fileRow = "" And Not finalRecord Then Return
        convertedFile.WriteLine(fileRow)
        convertedFile.Flush()

        If finalRecord Then
            convertedFile.Flush()
            convertedFile.Close()

            ' Each single terminal has its own folder setting; Multi files go to the converted
            ' subfolder of terminalFiles.
            Select Case _fileType
                Case "Alcorn"
                    filePath = String.Format("{0}\{1}", My.Settings.alcornPath, Path.GetFileName(tmpFile))
                Case "Greenfield"
                    filePath = String.Format("{0}\{1}", My.Settings.greenfieldPath, Path.GetFileName(tmpFile))
                Case "Guardian"
                    filePath = String.Format("{0}\{1}", My.Settings.guardianPath, Path.GetFileName(tmpFile))
                Case "Valero"
                    filePath = String.Format("{0}\{1}", My.Settings.valeroPath, Path.GetFileName(tmpFile))
                Case "Multi"
                    filePath = String.Format("{0}\converted\{1}", My.Settings.terminalFiles, Path.GetFileName(tmpFile))
            End Select

            If _fileType <> "Multi" Then
                ' The True argument replaces any file of the same name already at the destination.
                My.Computer.FileSystem.MoveFile(tmpFile, filePath, True)
            Else
                My.Computer.FileSystem.MoveFile(tmpFile, filePath, True)

                ' The script, log and batch file have fixed names in the temp folder, so each
                ' upload reuses and overwrites them.
                Dim ftpCmds As String = String.Format("{0}\ticket.ftps", My.Computer.FileSystem.SpecialDirectories.Temp)
                Dim logFile As String = String.Format("{0}\ticket.log", My.Computer.FileSystem.SpecialDirectories.Temp)
                Dim ftpBat As String = String.Format("{0}\ticket.bat", My.Computer.FileSystem.SpecialDirectories.Temp)

                Dim ftpCmdWriter As StreamWriter = New StreamWriter(ftpCmds)
                Dim ftpBatWriter As StreamWriter = New StreamWriter(ftpBat)

                With ftpCmdWriter
                    .WriteLine(String.Format("open {0}", My.Settings.system))
                    .WriteLine()
                    .WriteLine(String.Format("user {0}", My.Settings.userid))
                    .WriteLine(settings.unprotectPassword(My.Settings.password))
                    .WriteLine(String.Format("cd {0}", ifspath))
                    ' The cd uses the layout's IFSPath, and put uploads the moved file under its
                    ' bare file name.
                    .WriteLine(String.Format("put ""{0}"" ""{1}""", filePath, Path.GetFileName(filePath)))
                    .WriteLine("quit")
                    .Close()
                End With

                With ftpBatWriter
                    ' The ftp output replaces the log, so that only this upload's result is read.
                    .WriteLine(String.Format("ftp -s:""{0}"" > ""{1}""", ftpCmds, logFile))
                    .Close()
                End With

                Dim p As Process = New Process()
                Dim psi As ProcessStartInfo = New ProcessStartInfo(ftpBat)
                psi.WindowStyle = ProcessWindowStyle.Hidden
                psi.CreateNoWindow = True
                p.StartInfo = psi
                p.Start()
                ' WaitForExit makes sure the ftp client has finished and the log is complete
                ' before it is read.
                p.WaitForExit()

                Dim logReader As StreamReader = New StreamReader(logFile)
                Dim log As String = logReader.ReadToEnd()
                logReader.Close()

                ' The script and batch file are deleted only when the log reports a completed
                ' transfer; any error while deleting is ignored.
                If log.Contains("File transfer completed successfully.") Then
                    Try
                        File.Delete(ftpCmds)
                    Catch ex As Exception

                    End Try

                    Try
                        File.Delete(ftpBat)
                    Catch ex As Exception
                    End Try
                End If

            End If
        End If
    End Sub
End Class
