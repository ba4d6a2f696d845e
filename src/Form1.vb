Imports System.Data.Odbc   'used by upload

Friend Class Form1
    Inherits System.Windows.Forms.Form

    Dim userid As String
    Dim Password As String
    Dim infilename As String

    Dim odbc_data_source As String
    Dim table_owner As String
    Dim table_name As String
    Dim parcels_message As String
    ''' <summary>
    ''' These are parallel arrays filled from index 1 to num_parcels. Index 0 is never used.
    ''' </summary>
    Dim project_array(500) As String
    Dim parcel_array(500) As String
    Dim description_array(500) As String
    Dim num_parcels As Short


    Private Sub btnView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnView.Click
        'the view file code is in the click event
        infilename = txtParcelFile.Text
        ' The quotes keep a path with spaces as a single argument to notepad.
        Shell("notepad " & ControlChars.Quote & infilename & ControlChars.Quote, AppWinStyle.NormalFocus)


    End Sub

    Private Sub Command_Exit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command_Exit.Click
        ' End stops the program without raising FormClosed, so the settings must be saved here.
        Putini()

        End
    End Sub

    Private Sub Command_Run_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command_Run.Click
        Dim msg As MsgBoxResult
        userid = Text_Userid.Text
        Password = Text_Password.Text

        'check to see if the user has entered the userid and password

        If Password = "" Then
            MsgBox("Please Enter your Password")
            Text_Password.Focus()
            Exit Sub
        ElseIf userid = "" Then
            MsgBox("Please Enter your Userid")
            Text_Userid.Focus()
            Exit Sub
        End If

        infilename = txtParcelFile.Text

        ' The check ignores case and looks only at the ending, so "JOB7PARCEL.OUT" is accepted.
        If Strings.Right(UCase(infilename), 10) <> "PARCEL.OUT" Then
            MsgBox("Error:  Input file name is not PARCEL.OUT")
            Exit Sub
        End If

        If My.Computer.FileSystem.FileExists(infilename) = False Then
            MsgBox("Error - '" & infilename & "' not found")
            Exit Sub
        End If

        'here we assume a name of parcel.out or similar

        get_the_parcels(infilename)
        msg = MsgBox("This program will upload COGO parcel descriptions" & vbCrLf & "to the Real-Estate parcel database.  The parcels " & vbCrLf & "to be uploaded are as follows:" & vbCrLf & parcels_message & vbCrLf & "If you want to proceed, press the OK button." & vbCrLf & "if not, press the CANCEL button", MsgBoxStyle.OkCancel, "cogoupload.vbs")

        ' Cancel uploads nothing.
        If msg = MsgBoxResult.Ok Then
            Me.Cursor = Cursors.WaitCursor

            upload(infilename)

            Me.Cursor = Cursors.Default

        End If
    End Sub

    Sub get_the_parcels(ByVal infilename As String)
        Dim text_line As String
        Dim current_line As String

        Dim current_project As String = ""

        Dim text_file As Integer
        Dim num_lines As Integer
        Dim old_or_new As String


        parcels_message = ""
        current_line = ""
        num_parcels = 0
        old_or_new = "?"
        Try
            text_file = FreeFile()
            FileOpen(text_file, infilename, OpenMode.Input, OpenAccess.Read, OpenShare.Default)
        Catch
            MsgBox("error in opening " & infilename)
            Exit Sub
        End Try

        ' The sentinel stays below 1 only when neither format marker is ever found, so the final
        ' process_parcel call below is skipped for such files.
        num_lines = -100

        ' The first line that starts with " parcel" or contains "From a point" fixes the format
        ' for the whole file, and every later record must start the same way. Lines before that
        ' first match are dropped.
        Do Until EOF(text_file) = True          'before doing anything, figure out if the input file is old or new
            text_line = LineInput(text_file)
            If old_or_new = "?" Then
                If Strings.Left(text_line, 7) = " parcel" Then old_or_new = "new"
                If InStr(text_line, "From a point") > 0 Then old_or_new = "old"
            End If
            If old_or_new <> "?" Then
                If (InStr(text_line, "From a point") > 0 And old_or_new = "old") Or (Strings.Left(text_line, 7) = " parcel" And old_or_new = "new") Then
                    process_parcel(current_line, parcels_message, current_project)
                    ' Every line gets a trailing space, so each description ends in a space. The
                    ' scans in process_parcel rely on this to stop at the end of the text.
                    current_line = Trim(text_line) & " "
                    num_lines = 1
                Else
                    num_lines = num_lines + 1
                    current_line = current_line & Trim(text_line) & " "
                End If
                If old_or_new = "new" And num_lines < 5 Then
                    current_line = current_line & vbCr
                End If
            End If
        Loop

        If num_lines > 0 Then
            process_parcel(current_line, parcels_message, current_project)
        End If
        FileClose(text_file)
        Return

    End Sub

    Sub process_parcel(ByVal parcel_description As String, ByRef parcels_message As String, ByRef project As String)
        Dim parcel_number As String
        Dim st As Short
        Dim en As Short


        If parcel_description = "" Then Return


        st = InStr(parcel_description, "State Project No.")   'find the 'state project no.
        If st = 0 Then
            Return     'parcel isn't in the right format
        End If

        ' Skips the 17-character label plus one more character. The loop below then skips any
        ' further spaces.
        st = st + 18
        Do While Mid(parcel_description, st, 1) = " "
            st = st + 1           'search for the start of the project number
        Loop

        en = st
        ' The project number ends at the first space, comma, "(", "/" or ";". For example, "State
        ' Project No. 123-45-6789, Parcel 12 " gives "123-45-6789".
        Do While Mid(parcel_description, en, 1) <> " " And Mid(parcel_description, en, 1) <> "," And Mid(parcel_description, en, 1) <> "(" And Mid(parcel_description, en, 1) <> "/" And Mid(parcel_description, en, 1) <> ";"
            en = en + 1           'search for the end of the project number
        Loop

        Dim project_number As String
        project_number = Mid(parcel_description, st, en - st)
        ' A new heading is added whenever the project changes between records, so a project that
        ' comes back after another one is listed twice.
        If project_number <> project Then
            project = project_number
            parcels_message = parcels_message & vbCrLf & "Project " & project & ", Parcels "  'save message for confirmation

        End If

        ' The match is case-sensitive and takes the first "Parcel" in the text.
        st = InStr(parcel_description, "Parcel")
        If st = 0 Then
            Return     'parcel isn't in the right format
        End If

        st = st + 6
        Do While Mid(parcel_description, st, 1) = " "
            st = st + 1
        Loop                     'search for the beginning of the parcel number

        en = st

        Do While Mid(parcel_description, en, 1) <> " "
            en = en + 1           'search for the end of the parcel numer
        Loop

        parcel_number = Mid(parcel_description, st, en - st)

        ' An over-long parcel is neither listed in the confirmation message nor stored. The limit
        ' of 16 matches the @parcel column size in upload.
        If Len(parcel_number) > 16 Then
            MsgBox("Error - Parcel number too long: " & project_number & " " & parcel_number)
            Exit Sub
        End If

        parcels_message = parcels_message & parcel_number & ", "

        num_parcels = num_parcels + 1
        If num_parcels > UBound(project_array) Then ReDim Preserve project_array(num_parcels * 2), parcel_array(num_parcels * 2), description_array(num_parcels * 2)
        project_array(num_parcels) = project_number
        parcel_array(num_parcels) = parcel_number
        description_array(num_parcels) = parcel_description
        Return

    End Sub

    Function valid_project_number(ByRef project_number As String) As Boolean
        Dim test_value As Boolean
        Dim dashless_project_number As String

        test_value = True
        ' The accepted form is 3 digits, dash, 2 digits, dash, 4 digits, for example
        ' "123-45-6789". Dashes become zeros so that IsNumeric checks only the digits.
        If Len(project_number) <> 11 Then test_value = False
        If Mid(project_number, 4, 1) <> "-" Then test_value = False
        If Mid(project_number, 7, 1) <> "-" Then test_value = False
        dashless_project_number = Replace(project_number, "-", "0")
        If Not IsNumeric(dashless_project_number) Then test_value = False

        valid_project_number = test_value

    End Function

    Sub upload(ByVal infilename As String)
        'Upload cogo parcels to cogo_parcels table in Real-Estate database
        'This routine returns no value

        Dim para_cd As OdbcParameter
        Dim cmd_cd As OdbcCommand
        Dim I As Integer
        Dim a_table_name As String


        'Try connect to Real-Estate oracle DB
        Dim sql_statement As String
        Dim odbcconnect As OdbcConnection

        Try
            odbcconnect = New OdbcConnection("dsn=" & odbc_data_source & ";uid=" & userid & ";pwd=" & Password)    'create the object
            odbcconnect.Open()    'open the connection
        Catch ex As Exception      'trying to connect to the oracle DB
            'There was an error with the connection
            MsgBox("error on connect: " & ex.Message)  'Notify the user of error by displaying error
            Exit Sub    'End the subroutine
        End Try

        ' An empty OWNER setting leaves the table name unqualified.
        If table_owner <> "" Then
            a_table_name = table_owner & "." & table_name
        Else
            a_table_name = table_name
        End If
        ' Each parcel is deleted and then inserted, so running the upload again replaces earlier
        ' rows. There is no transaction: the first error stops the loop, and parcels already
        ' written stay in the table.
        For I = 1 To num_parcels

            'Try deleting the parcel and project number from the cogo_parcels table
            'by using the odbc connection
            Try

                'both the parcel number and project number fields will be the search critera
                'for both the insert and update sql statements
                sql_statement = "delete from " & a_table_name & " where project_number = ?   and parcel_number = ?"

                cmd_cd = New OdbcCommand(sql_statement, odbcconnect)

                para_cd = cmd_cd.Parameters.Add(New OdbcParameter("@project", OdbcType.Char, 11))
                para_cd.Value = project_array(I)

                para_cd = cmd_cd.Parameters.Add(New OdbcParameter("@parcel", OdbcType.Char, 16))
                para_cd.Value = parcel_array(I)

                cmd_cd.ExecuteNonQuery()
                cmd_cd.Dispose()
            Catch ex As Exception   'trying to delete from cogo_parcels table
                'There was an error with the deletion of the cogo_parcels entry for this transaction
                MsgBox("error on delete: " & ex.Message)  'Notify the user of error by displaying error
                cmd_cd.Dispose()
                odbcconnect.Close()
                Exit Sub    'End the subroutine
            End Try

            'Then update the cogo_parcels table setting the values to the User Id, Date/Time, and
            'parcel description
            Try
                sql_statement = "insert into " & a_table_name & " (project_number, parcel_number, last_update_userid, last_update_date, parcel_description) values (?, ?, ?, ?, ?)"

                cmd_cd = New OdbcCommand(sql_statement, odbcconnect)

                para_cd = cmd_cd.Parameters.Add(New OdbcParameter("@project", OdbcType.Char, 11))
                para_cd.Value = project_array(I)

                para_cd = cmd_cd.Parameters.Add(New OdbcParameter("@parcel", OdbcType.Char, 16))
                para_cd.Value = parcel_array(I)

                para_cd = cmd_cd.Parameters.Add(New OdbcParameter("@userid", OdbcType.Char, 8))
                para_cd.Value = userid

                para_cd = cmd_cd.Parameters.Add(New OdbcParameter("@date", OdbcType.Date))
                ' Only the date is stored, with no time of day.
                para_cd.Value = Today.Date

                para_cd = cmd_cd.Parameters.Add(New OdbcParameter("@descrip", OdbcType.VarChar))
                para_cd.Value = description_array(I)

                cmd_cd.ExecuteNonQuery()
                cmd_cd.Parameters.Clear()
                cmd_cd.Dispose()
            Catch ex As Exception   'when trying to update cogo_parcels table record
                'There was an error with the updating of the cogo_parcels entry for this transaction
                MsgBox("error on update: " & ex.Message)  'Notify the user of error by displaying error
                cmd_cd.Dispose()
                odbcconnect.Close()
                Exit Sub    'End the subroutine
            End Try

        Next I
        odbcconnect.Close()

        MsgBox(num_parcels & " parcels uploaded.")
        Return

    End Sub

    Private Sub Form1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'it doesn't make sense to do all the upload stuff here in the form_load - the user may not be ready yet
        getini()
        infilename = Command()               'version 2.0  infilename   after system command
        infilename = Trim(infilename)        'version 3.0
        ' Strips a surrounding pair of quotes, e.g. "C:\jobs\PARCEL.OUT" in quotes becomes
        ' C:\jobs\PARCEL.OUT. A closing quote is assumed to be present.
        If Strings.Left(infilename, 1) = ControlChars.Quote Then
            infilename = Mid(infilename, 2, Len(infilename) - 2)
        End If

        If infilename <> "" Then
            txtParcelFile.Text = infilename
        End If

        GetUserId()

        Show_Info()

    End Sub

    Private Sub Show_Info()
        Label5.Text = "Data Source=" & odbc_data_source & vbCrLf & _
                    "Owner Name=" & table_owner & vbCrLf & _
                    "table_name=" & table_name

    End Sub

    Private Sub GetUserId()
        Dim muserid As String

        muserid = My.User.Name
        Dim pos As Integer

        ' "DOMAIN\name" gives "name". With no backslash, pos is -1 and the whole name is kept.
        pos = muserid.LastIndexOf("\")
        userid = muserid.Substring(pos + 1)

        Text_Userid.Text = userid


    End Sub

    Private Sub Form1_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Putini()
    End Sub

    Private Sub getini()
        Dim sline, sup As String
        Dim inidir As String
        Dim inifile As String

        odbc_data_source = "cogo_dsn"     'assign the defaults
        table_owner = "FENTEVEL"
        table_name = "cogo_parcels"
        inidir = My.Application.Info.DirectoryPath
        inifile = inidir & "\cogoupload.ini"
        If My.Computer.FileSystem.FileExists(inifile) = False Then Exit Sub  'default to built-in values

        Dim oRead As IO.StreamReader
        oRead = New IO.StreamReader(inifile)
        Do While oRead.EndOfStream <> True

            sline = oRead.ReadLine()


            sup = UCase(sline)

            ' Keys are matched without regard to case, but values keep their original case.
            ' Unknown lines are ignored, and a repeated key takes its last value.
            If Strings.Left(sup, 11) = "DATASOURCE=" Then
                odbc_data_source = Mid(sline, 12)
            End If

            If Strings.Left(sup, 6) = "OWNER=" Then
                table_owner = Mid(sline, 7)
            End If
            If Strings.Left(sup, 6) = "TABLE=" Then
                table_name = Mid(sline, 7)
            End If
            If Strings.Left(sup, 9) = "FILENAME=" Then
                infilename = Mid(sline, 10)
                txtParcelFile.Text = infilename
            End If
        Loop
        oRead.Close()                  'don't forget to close the file
        Text_Userid.Text = userid

    End Sub

    Private Sub Putini()
        Dim inidir As String
        Dim inifile As String
        Dim oWrite As IO.StreamWriter

        inidir = My.Application.Info.DirectoryPath

        inifile = inidir & "\cogoupload.ini"

        oWrite = New IO.StreamWriter(inifile)
        oWrite.WriteLine("DATASOURCE=" & odbc_data_source)
        oWrite.WriteLine("OWNER=" & table_owner)
        oWrite.WriteLine("TABLE=" & table_name)
        oWrite.WriteLine("FILENAME=" & txtParcelFile.Text)


        oWrite.Close()

    End Sub


    Private Sub Btnbrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBrowse.Click
        Dim my_parcel_file As String

        my_parcel_file = txtParcelFile.Text

        OpenFileDialog1.FileName = my_parcel_file

        OpenFileDialog1.Filter = "Parcel Files (*.out)|*.out|All Files (*.*)|*.*"

        If OpenFileDialog1.ShowDialog Then
            my_parcel_file = OpenFileDialog1.FileName
            infilename = my_parcel_file

            txtParcelFile.Text = my_parcel_file
        End If


    End Sub

    Private Sub btnBrowse_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click

    End Sub

End Class
