' Drives Form1 through its controls as a user would, against the PostgreSQL stand-in.
Public Class FormTests
    ''' <summary>
    ''' Settings are read from and saved to a file next to the test executable, so each test that
    ''' writes or deletes IniFile sets what Form1 loads the next time it is shown.
    ''' </summary>
    Private Shared ReadOnly ExeDir As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>
    ''' All tests share this one file, so a form closed in one test rewrites the settings that the
    ''' next Open starts from.
    ''' </summary>
    Private Shared ReadOnly IniFile As String = IO.Path.Combine(ExeDir, "cogoupload.ini")

    ' Starts Form1 as the program does, with the stand-in's password typed.
    Private Shared Function Open() As Project1.Form1
        Dim form As New Project1.Form1
        ' Show raises the load handler before the password is set, so the typed password replaces
        ' whatever loading put in the box.
        form.Show()
        form.Text_Password.Text = "cogo"
        Return form
    End Function

    ' Clicks the button while a timer answers each dialog it opens with the button named answer
    ' (the only button where there is one), typing fileName into an Open dialog. Returns the
    ' texts of the message boxes.
    Private Shared Function Click(button As Button, Optional answer As String = "OK", Optional fileName As String = Nothing) As List(Of String)
        Dim shown As New List(Of String)
        ' A WinForms timer ticks on the UI thread, so its ticks still run inside the message loop
        ' of each modal dialog that the clicked button opens.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                ' Only modal forms with DialogResult still None are answered, so a dialog already
                ' clicked but not yet closed is not answered twice; ToList copies OpenForms
                ' because clicking closes forms during the loop.
                For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.DialogResult = DialogResult.None).ToList()
                    ' The text is read from the private msgbox_text field by reflection; forms
                    ' without that field, such as an Open dialog, add nothing to the list.
                    Dim text = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    If text IsNot Nothing Then shown.Add(CStr(text.GetValue(dialog)))
                    ' The file-name box is taken to be the last control whose type is exactly
                    ' ComboBox, not a derived type.
                    If fileName IsNot Nothing Then dialog.Controls.OfType(Of ComboBox)().Last(Function(c) c.GetType() Is GetType(ComboBox)).Text = fileName
                    Dim buttons = dialog.Controls.OfType(Of Button)()
                    ' When no button carries the answer text, the first button is clicked; for
                    ' example, a message box with only OK gets OK even when "Cancel" was asked
                    ' for.
                    Call If(buttons.FirstOrDefault(Function(b) b.Text = answer), buttons.First()).PerformClick()
                Next
            End Sub
        timer.Start()
        ' PerformClick returns only after every dialog opened by the handler has been answered and
        ' closed; disposing the timer then stops further ticks.
        button.PerformClick()
        timer.Dispose()
        Return shown
    End Function

    ' Runs one statement on the stand-in database and returns the first column of its rows.
    Private Shared Function Sql(statement As String) As List(Of String)
        Dim rows As New List(Of String)
        ' The database user is the logged-in user, with the same password that Open types into the
        ' form.
        Using db As New OdbcConnection("dsn=cogo_dsn;uid=" & Environment.UserName & ";pwd=cogo")
            db.Open()
            Using reader = New OdbcCommand(statement, db).ExecuteReader()
                While reader.Read()
                    ' The first column is read as a string, so statements must return text; a
                    ' delete returns no rows and gives an empty list.
                    rows.Add(reader.GetString(0))
                End While
            End Using
        End Using
        Return rows
    End Function

    ' The rows of FENTEVEL.cogo_parcels as project|parcel|userid|date|description, ordered.
    Private Shared Function Rows() As List(Of String)
        ' Trim strips the padding of fixed-width columns; "order by 1" sorts on the whole joined
        ' string, so project number decides the order first.
        Return Sql("select trim(project_number) || '|' || trim(parcel_number) || '|' || trim(last_update_userid) || '|' || last_update_date || '|' || parcel_description from fentevel.cogo_parcels order by 1")
    End Function

    ' Writes lines to PARCEL.OUT in a new folder whose name has a space, and returns its path.
    Private Shared Function ParcelFile(ParamArray lines() As String) As String
        ' A random folder gives each call a fresh file, and the space in "my job" checks that
        ' paths passed on a command line stay quoted.
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName(), "my job")
        IO.Directory.CreateDirectory(folder)
        Dim path = IO.Path.Combine(folder, "PARCEL.OUT")
        IO.File.WriteAllLines(path, lines)
        Return path
    End Function

    Private Shared Function Execute(command As String, arguments As String) As Process
        ' Output redirection needs UseShellExecute False; callers read the first line of standard
        ' output or wait for exit.
        Return Process.Start(New ProcessStartInfo(command, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
    End Function

    <Fact>
    Public Sub Start_ReadsSettingsAndQuotedPath_ExitSavesThem()
        ' The keys are lower-case here, while the form writes them back upper-case, as the later
        ' assertion shows.
        Dim settings = {"datasource=cogo_dsn", "owner=Fentevel", "table=Cogo_Parcels"}
        Dim exitPoint As Point
        IO.File.WriteAllLines(IniFile, settings)
        Using form = Open()
            Assert.Equal("Data Source=cogo_dsn" & vbCrLf & "Owner Name=Fentevel" & vbCrLf & "table_name=Cogo_Parcels", form.Label5.Text)
            Assert.Equal(Environment.UserName, form.Text_Userid.Text)
            ' The Exit button's position, offset 10 pixels into the button, is taken from the
            ' in-process form for clicking the separate program's window.
            exitPoint = form.Command_Exit.Bounds.Location + New Size(10, 10)
        End Using
        Application.DoEvents()

        ' Closing the form above saved its own settings, so the lower-case ones are written again.
        IO.File.WriteAllLines(IniFile, settings)
        Dim path = ParcelFile()
        ' The program runs under mono with the parcel path as its only argument, quoted because
        ' the folder name has a space.
        Dim program = Execute("mono", """" & IO.Path.Combine(ExeDir, "Project1.exe") & """ """ & path & """")
        ' xdotool waits (--sync) for a visible window with the form's title, timeout ends the wait
        ' after 20 seconds, and the first output line is the window id.
        Dim window = Execute("timeout", "20 xdotool search --sync --onlyvisible --name ""TELDETEC COGO Upload""").StandardOutput.ReadLine()
        ' The click is repeated up to 20 times, one second apart, because the window may not
        ' accept input as soon as it appears.
        For tries = 1 To 20
            Execute("xdotool", "mousemove --window " & window & " " & exitPoint.X & " " & exitPoint.Y & " click 1").WaitForExit()
            If program.WaitForExit(1000) Then Exit For
        Next
        Assert.True(program.HasExited)
        ' The saved FILENAME comes from the command-line argument, and the values keep the case
        ' they were read with.
        Assert.Equal({"DATASOURCE=cogo_dsn", "OWNER=Fentevel", "TABLE=Cogo_Parcels", "FILENAME=" & path}, IO.File.ReadAllLines(IniFile))
    End Sub

    <Fact>
    Public Sub ClosingTheWindow_SavesSettings()
        ' With no settings file the form uses its defaults, which the assertion below lists: OWNER
        ' upper-case and TABLE lower-case.
        IO.File.Delete(IniFile)
        Dim form = Open()
        form.txtParcelFile.Text = "/jobs/PARCEL.OUT"
        form.Close()
        Assert.Equal({"DATASOURCE=cogo_dsn", "OWNER=FENTEVEL", "TABLE=cogo_parcels", "FILENAME=/jobs/PARCEL.OUT"}, IO.File.ReadAllLines(IniFile))
    End Sub

    <Fact>
    Public Sub Browse_PutsTheChosenFileInTheFileBox()
        Dim path = ParcelFile()
        Using form = Open()
            ' Clearing the box first means the assertion can only pass if the dialog filled it.
            form.txtParcelFile.Text = ""
            Click(form.btnBrowse, "Open", path)
            Assert.Equal(path, form.txtParcelFile.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ViewParcelFile_RunsNotepadWithThePath()
        Dim path = ParcelFile()
        Dim folder = IO.Path.GetDirectoryName(path)
        ' The script writes its argument count and first argument into "seen", so a path split at
        ' its space would show a count above 1.
        IO.File.WriteAllText(folder & "/notepad", "#!/bin/sh" & vbLf & "echo $# ""$1"" > """ & folder & "/seen""" & vbLf)
        Execute("chmod", "+x """ & folder & "/notepad""").WaitForExit()
        Dim searchPath = Environment.GetEnvironmentVariable("PATH")
        ' Putting the folder first in PATH makes the program find this script when it runs
        ' notepad.
        Environment.SetEnvironmentVariable("PATH", folder & ":" & searchPath)
        Try
            Using form = Open()
                form.txtParcelFile.Text = path
                form.btnView.PerformClick()
            End Using
            ' The viewer is started without waiting, so the test polls for up to 10 seconds (100
            ' tries of 100 ms).
            For tries = 1 To 100
                If IO.File.Exists(folder & "/seen") Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.Equal("1 " & path, IO.File.ReadAllText(folder & "/seen").TrimEnd())
        Finally
            Environment.SetEnvironmentVariable("PATH", searchPath)
        End Try
    End Sub

    <Fact>
    Public Sub Run_UploadsTheParcelsOnOK()
        Sql("delete from fentevel.cogo_parcels")
        ' The date is formatted the way the joined query renders last_update_date as text.
        Dim day = Today.ToString("yyyy-MM-dd")
        Dim user = Environment.UserName
        ' After the heading line, each record starts with a " parcel N" line; the lines that
        ' follow it belong to that record's description.
        Dim path = ParcelFile("COGO parcel descriptions",
                              " parcel 1", " Land of State Project No. 123-45-6789, Parcel 1", " north of the road",
                              " parcel 2", " Land of State Project No. 987-65-4321, Parcel 2")
        Using form = Open()
            form.txtParcelFile.Text = path
            ' Cancelling the confirmation that lists projects and parcels must leave the table
            ' empty.
            Dim shown = Click(form.Command_Run, "Cancel")
            Assert.Contains(vbCrLf & "Project 123-45-6789, Parcels 1, " & vbCrLf & "Project 987-65-4321, Parcels 2, " & vbCrLf, shown.Single())
            Assert.Empty(Rows())

            Assert.Equal("2 parcels uploaded.", Click(form.Command_Run).Last())
            ' Each description line is stored without its leading space, followed by a space and a
            ' carriage return.
            Assert.Equal({"123-45-6789|1|" & user & "|" & day & "|parcel 1 " & vbCr & "Land of State Project No. 123-45-6789, Parcel 1 " & vbCr & "north of the road " & vbCr,
                          "987-65-4321|2|" & user & "|" & day & "|parcel 2 " & vbCr & "Land of State Project No. 987-65-4321, Parcel 2 " & vbCr}, Rows())

            ' Uploading parcel 2 again replaces its row instead of adding one, and parcel 1,
            ' absent from the new file, stays stored.
            IO.File.WriteAllLines(path, {" parcel 2", " Changed land of State Project No. 987-65-4321, Parcel 2"})
            Click(form.Command_Run)
            Dim stored = Rows()
            Assert.Equal(2, stored.Count)
            Assert.EndsWith("|parcel 2 " & vbCr & "Changed land of State Project No. 987-65-4321, Parcel 2 " & vbCr, stored.Last())
        End Using
    End Sub

    ''' <summary>
    ''' Each case must be refused before anything is stored; "good" becomes a real parcel file, and
    ''' StartsWith allows the connect error to carry driver text after the prefix.
    ''' </summary>
    <Theory>
    <InlineData("", Nothing, "good", "Please Enter your Password")>
    <InlineData("cogo", "", "good", "Please Enter your Userid")>
    <InlineData("cogo", Nothing, "/jobs/PARCEL.TXT", "Error:  Input file name is not PARCEL.OUT")>
    <InlineData("cogo", Nothing, "/jobs/PARCEL.OUT", "Error - '/jobs/PARCEL.OUT' not found")>
    <InlineData("wrong", Nothing, "good", "error on connect: ")>
    Public Sub Run_RefusesWhatItCannotUpload(password As String, userid As String, file As String, message As String)
        Sql("delete from fentevel.cogo_parcels")
        Using form = Open()
            form.Text_Password.Text = password
            ' Nothing keeps the user id that the form filled in at load.
            If userid IsNot Nothing Then form.Text_Userid.Text = userid
            form.txtParcelFile.Text = If(file = "good", ParcelFile("From a point of State Project No. 123-45-6789, Parcel 1"), file)
            Assert.StartsWith(message, Click(form.Command_Run).Last())
        End Using
        Assert.Empty(Rows())
    End Sub

    ' An old-format file: the first "From a point" line fixes the format and drops the lines
    ' before it; the project number ends at , ( / ; or a space; a parcel number over 16
    ' characters is refused; the last record is kept though it is a single line.
    <Fact>
    Public Sub Run_ParsesOldFormatRecords()
        Sql("delete from fentevel.cogo_parcels")
        Dim path = ParcelFile("Header of State Project No. 999-99-9999, Parcel 9",
                              "From a point of State Project No. 111-11-1111, Parcel 1 north", "thence east",
                              "From a point of State Project No. 222-22-2222(Parcel 2 )",
                              "From a point of State Project No. 333-33-3333/Parcel 3",
                              "From a point of State Project No. 444-44-4444;Parcel 4",
                              "From a point of State Project No. 555-55-5555 Parcel 12345678901234567",
                              "From a point of State Project No. 555-55-5555 Parcel 5")
        Using form = Open()
            form.txtParcelFile.Text = path
            Dim shown = Click(form.Command_Run)
            ' The too-long parcel number (17 characters) is reported first, then the confirmation
            ' lists the five records that remain.
            Assert.Equal("Error - Parcel number too long: 555-55-5555 12345678901234567", shown(0))
            Assert.Contains(vbCrLf & "Project 111-11-1111, Parcels 1, " & vbCrLf & "Project 222-22-2222, Parcels 2, " &
                            vbCrLf & "Project 333-33-3333, Parcels 3, " & vbCrLf & "Project 444-44-4444, Parcels 4, " &
                            vbCrLf & "Project 555-55-5555, Parcels 5, " & vbCrLf, shown(1))
        End Using
        Dim stored = Rows()
        Assert.Equal({"111-11-1111|1", "222-22-2222|2", "333-33-3333|3", "444-44-4444|4", "555-55-5555|5"},
                     stored.Select(Function(row) String.Join("|", row.Split("|"c).Take(2))))
        ' The continuation line is joined to its record with a space, and a trailing space ends
        ' the description; the heading line before the first "From a point" is not stored.
        Assert.EndsWith("|From a point of State Project No. 111-11-1111, Parcel 1 north thence east ", stored.First())
    End Sub
End Class
