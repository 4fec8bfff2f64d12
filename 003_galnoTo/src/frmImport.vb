' Reads an Access-format .mdb file through the Jet OLE DB provider and copies its users, clock
' records and devices into the application's own database. SelectedDB opens the chosen file and
' counts each kind of row. It shows the counts on three checkboxes and keeps the full path in
' labIALdbPath.Tag, which the import later reads. The Start button runs bgIAL. Its DoWork handler
' writes users, then records, then devices, and talks back to the UI only through ReportProgress
' codes. Negative codes carry phase changes and the final result, while positive codes carry
' running counts, and IAL_Importa.Tag holds the idle ("0") or running ("1") state shared by the
' click, progress, completion and closing handlers.
Imports System.Data.OleDb
Imports ToolKit
Imports tscore

Public Class frmImport
    ''' <summary>
    ''' Set by FormClosing so that RunWorkerCompleted knows to close the form once a cancelled
    ''' import has stopped.
    ''' </summary>
    Private richiesta_chiusura As Boolean = False
    ''' <summary>
    ''' Path handed in by the caller; when the file exists it is loaded at startup, and a finished,
    ''' non-cancelled import then ends the form with DialogResult.OK.
    ''' </summary>
    Public existing_db As String = ""

    Private Sub frmImport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Stays disabled until ckIAL_CheckedChanged sees at least one checkbox ticked, which first
        ' happens when SelectedDB ticks the non-empty categories.
        IAL_Importa.Enabled = False
        pIAL_pb.Visible = False
        ' Only the .mdb tab stays usable; the Excel page is taken out of the tab control before
        ' the form is shown.
        tabImport.TabPages.Remove(tabImport_Excel)

        If System.IO.File.Exists(existing_db) Then
            SelectedDB(existing_db)
        End If
    End Sub

    ''' <summary>
    ''' Checks that the file has the expected tables by counting rows in four of them, then fills
    ''' the path label and the three checkboxes. Any query failure counts as an incompatible file: a
    ''' warning is shown and the selection panel is left untouched.
    ''' </summary>
    Private Sub SelectedDB(db_path As String)
        Try
            Dim num_users As Integer = 0
            Dim num_records As Integer = 0
            ' Devices are the sum of Fingerclient and dbUnits rows, because the import later reads
            ' both tables as devices.
            Dim num_devices As Integer = 0

            Try
                ' Mono has no OLE DB: its OleDbConnection throws when made and again from its
                ' finalizer, which would end the program, so none is made there.
                If Type.GetType("Mono.Runtime") IsNot Nothing Then Throw New PlatformNotSupportedException("OLE DB")
                Dim DBCN As New System.Data.OleDb.OleDbConnection()
                Dim MyConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & db_path
                DBCN.ConnectionString = MyConnectionString
                ' Opening here also checks that the Jet provider can read the file; a missing
                ' provider or a bad file lands in the catch below.
                DBCN.Open()

                Dim DBCMD As New System.Data.OleDb.OleDbCommand("SELECT COUNT(Userid) FROM Userinfo", DBCN)
                ' ExecuteScalar returns Object, and the += relies on VB converting that COUNT
                ' result to Integer implicitly.
                num_users += DBCMD.ExecuteScalar
                DBCMD = New System.Data.OleDb.OleDbCommand("SELECT COUNT(Logid) FROM Checkinout", DBCN)
                num_records += DBCMD.ExecuteScalar

                DBCMD = New System.Data.OleDb.OleDbCommand("SELECT COUNT(Clientid) FROM Fingerclient", DBCN)
                num_devices += DBCMD.ExecuteScalar
                DBCMD = New System.Data.OleDb.OleDbCommand("SELECT COUNT(Clientid) FROM dbUnits", DBCN)
                num_devices += DBCMD.ExecuteScalar

                DBCN.Close()

            Catch ex As Exception
                MessageBox.Show("Il database selezionato non è compatibile con TimeStudio", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try

            ' The untruncated path is kept in Tag because the label text below may be shortened,
            ' and bgIAL_DoWork builds its connection string from this Tag.
            labIALdbPath.Tag = db_path
            ' Only the last 84 characters are shown, prefixed with "...": a 100-character path
            ' becomes its final 84 characters plus the ellipsis, 87 characters in all.
            If db_path.Length > 84 Then
                Do While db_path.Length > 84
                    db_path = Trim(db_path.Substring(db_path.Length - 84))
                Loop
                db_path = "..." & db_path
            End If
            labIALdbPath.Text = """" & db_path & """"


            ckIAL_users.Text = "Utenti (" & num_users & ")"
            ' Empty categories start unticked, so the import skips them unless the user ticks
            ' them.
            ckIAL_users.Checked = (num_users > 0)
            ' The count is kept as text in Tag so that the confirmation dialog in
            ' IAL_Importa_Click can show it without querying again.
            ckIAL_users.Tag = num_users.ToString

            ckIAL_records.Text = "Registrazioni (" & num_records & ")"
            ckIAL_records.Checked = (num_records > 0)
            ckIAL_records.Tag = num_records.ToString

            ckIAL_devices.Text = "Dispositivi associati (" & num_devices & ")"
            ckIAL_devices.Checked = (num_devices > 0)
            ckIAL_devices.Tag = num_devices.ToString

            ' The selection panel is revealed only after every count query has succeeded.
            pIAL_sel.Visible = True

        Catch ex As Exception
            Console.WriteLine("EX SelectedDB: " & ex.Message & "....ah ah and you will never read me!!!☺")
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick an .mdb file and passes it to SelectedDB, which validates it and fills
    ''' the form; a cancelled dialog changes nothing.
    ''' </summary>
    Private Sub IAL_SelectDB_Click(sender As Object, e As EventArgs) Handles IAL_SelectDB.Click
        Dim openFileDialog1 As New OpenFileDialog()
        openFileDialog1.Title = "Open File Dialog"
        openFileDialog1.InitialDirectory = "C:\Program Files\lanneVex\Data"
        openFileDialog1.Filter = "lanneVex Lite database|*.mdb"
        openFileDialog1.RestoreDirectory = True

        If (openFileDialog1.ShowDialog() = DialogResult.OK) Then
            SelectedDB(openFileDialog1.FileName)
        End If

    End Sub

    Private Sub IAL_Importa_Click(sender As Object, e As EventArgs) Handles IAL_Importa.Click
        ' The button does two jobs. Tag "0" with an idle worker starts an import, and Tag "1" with
        ' a running worker asks it to stop; the Tag is switched by the -1 progress code and reset
        ' in RunWorkerCompleted.
        If IAL_Importa.Tag = "0" AndAlso bgIAL.IsBusy = False Then

            Dim conferma As String = ""

            If ckIAL_users.Checked Then
                conferma = conferma & "Utenti:  " & ckIAL_users.Tag.ToString
            End If
            ' A line break is added after each part once the text is non-empty, so every ticked
            ' category ends up on its own line.
            If conferma.Length > 0 Then conferma = conferma & NL
            If ckIAL_records.Checked Then
                conferma = conferma & "Registrazioni:  " & ckIAL_records.Tag.ToString
            End If
            If conferma.Length > 0 Then conferma = conferma & NL
            If ckIAL_devices.Checked Then
                conferma = conferma & "Dispositivi:  " & ckIAL_devices.Tag.ToString
            End If
            If conferma.Length > 0 Then conferma = conferma & NL

            ' With nothing ticked, no dialog is shown and nothing starts.
            If conferma.Length = 0 Then
                Exit Sub
            End If

            If (MessageBox.Show(conferma & NL & "L'operazione aggiornerà eventuali dati già presenti." & NL & "Avviare l'importazione?", "Attenzione!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No) Then
                Exit Sub
            End If

            '-- Avvio importazione dati
            bgIAL.RunWorkerAsync()

        ElseIf IAL_Importa.Tag = "1" AndAlso bgIAL.IsBusy = True Then
            ' Disabled so the stop request is not sent twice; RunWorkerCompleted enables it again
            ' when the run ends as cancelled.
            IAL_Importa.Enabled = False
            labLogIAL.Text = "Interruzione in corso ..."
            ' This only raises CancellationPending; the worker checks it between rows and batches,
            ' so the current row or batch still finishes.
            bgIAL.CancelAsync()

            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' Runs on the worker thread and does the whole import on one source connection and one
    ''' destination connection. It reads the ticked checkboxes and the path Tag directly, and
    ''' reports every UI change through ReportProgress.
    ''' </summary>
    Private Sub bgIAL_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgIAL.DoWork

        '-- Comunico all'utente lo stato di importazione via label lab_log e progress bar
        bgIAL.ReportProgress(-1)

        '-- Operazione completata?
        Dim completed_ok As Boolean = True
        '-- Varibile per stabilire quanto utenti/registrazioni/dispositivi sono attualmente importati 
        Dim num_user As Integer = 0
        ' Record count taken from the source; it sizes the progress bar and is not the number of
        ' records actually written, which is num_records_ts.
        Dim num_records As Integer = 0
        Dim num_records_ts As Integer = 0
        Dim num_devices As Integer = 0

        Dim DBCMD As OleDbCommand
        Dim dataReader As OleDbDataReader = Nothing

        Try
            Dim DBCN As New System.Data.OleDb.OleDbConnection()
            ' Built from the full path saved by SelectedDB, not from the shortened label text.
            Dim MyConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & labIALdbPath.Tag.ToString
            DBCN.ConnectionString = MyConnectionString
            DBCN.Open()

            '-- Variabili di lavoro
            Dim num_recs_IAL As Integer = 0
            Dim num_dev_IAL As Integer = 0

            '-- Conta utenti/registrazioni/device
            DBCMD = New System.Data.OleDb.OleDbCommand("SELECT COUNT(Userid) FROM Userinfo", DBCN)
            ' Despite its name, num_recs_IAL holds the user count from Userinfo, and it gates and
            ' sizes the users step.
            num_recs_IAL += DBCMD.ExecuteScalar
            DBCMD = New System.Data.OleDb.OleDbCommand("SELECT COUNT(Logid) FROM Checkinout", DBCN)
            num_records += DBCMD.ExecuteScalar

            DBCMD = New System.Data.OleDb.OleDbCommand("SELECT COUNT(Clientid) FROM Fingerclient", DBCN)
            num_dev_IAL += DBCMD.ExecuteScalar
            DBCMD = New System.Data.OleDb.OleDbCommand("SELECT COUNT(Clientid) FROM dbUnits", DBCN)
            num_dev_IAL += DBCMD.ExecuteScalar

            '------------------------------------------------------------------
            '-- SCRITTURA DATI DB TimeStudio
            '------------------------------------------------------------------
            Using TScn = ToolKit.mysql.NewCN(False)

                '-- UTENTI
                If ckIAL_users.Checked And num_recs_IAL > 0 And (bgIAL.CancellationPending = False) Then
                    ' Code -4 switches the progress bar to the users phase, and its maximum comes
                    ' from the UserState value.
                    bgIAL.ReportProgress(-4, num_recs_IAL)
                    DBCMD = New System.Data.OleDb.OleDbCommand("SELECT * FROM Userinfo ORDER BY Userid", DBCN)
                    dataReader = DBCMD.ExecuteReader()

                    If dataReader.HasRows = True Then
                        Do While dataReader.Read() And bgIAL.CancellationPending = False
                            Dim tsUser As New TS_User()

                            ' Rows whose Userid is not numeric are skipped and do not count
                            ' towards the progress value.
                            If IsNumeric(dataReader("Userid")) Then
                                With tsUser
                                    .idUser = tscore.mdlComune.ValidateField(dataReader("Userid"))
                                    .Cognome = tscore.mdlComune.ValidateField(dataReader("Name").ToString)
                                    ' Cognome and Username both take the source Name column.
                                    .Username = tscore.mdlComune.ValidateField(dataReader("Name").ToString)
                                    .Card = tscore.mdlComune.ValidateField(dataReader("Cardnum").ToString)
                                    .tzGroup = tscore.mdlComune.ValidateField(dataReader("Groupid"))
                                    ' Groups above 15 are mapped to group 1.
                                    If .tzGroup > 15 Then .tzGroup = 1
                                    .tel1 = tscore.mdlComune.ValidateField(dataReader("Telephone").ToString)
                                    .tel2 = mdlComune.ValidateField(dataReader("Mobile").ToString)
                                    .enabled = mdlComune.ValidateField(dataReader("isAtt"))
                                    .Pwd = mdlComune.ValidateField(dataReader("Pwd").ToString)
                                    ' Only MgFlag 3 marks an administrator; any other value gives
                                    ' a normal user.
                                    .isAdmin = (dataReader("MgFlag") = 3)
                                End With

                                Dim UserRes As tscore.UserSaveResult = Nothing
                                ' Each user is saved on its own, with the True flag passed to
                                ' Save, and counted whether or not the save changes anything.
                                tsUser.Save(TScn, UserRes, True)

                                num_user += 1
                                bgIAL.ReportProgress(num_user)
                            End If
                        Loop
                    End If
                    dataReader.Close()

                End If

                '-- REGISTRAZIONI
                If ckIAL_records.Checked AndAlso num_records > 0 And (bgIAL.CancellationPending = False) Then
                    bgIAL.ReportProgress(-5, num_records)

                    Dim TScoll As New List(Of TS_Record)

                    '-- Carico tutte le registrazioni dal db mdb e le porto al nuovo formato TS_Record
                    DBCMD = New System.Data.OleDb.OleDbCommand("SELECT * FROM Checkinout ORDER BY CheckTime", DBCN)
                    dataReader = DBCMD.ExecuteReader()

                    If dataReader.HasRows = True Then
                        Do While dataReader.Read() And bgIAL.CancellationPending = False
                            ' Rows without a numeric Userid are left out of the collection, so
                            ' TScoll.Count can be smaller than num_records.
                            If IsNumeric(mdlComune.ValidateField(dataReader("Userid"))) Then

                                '-- Dichiaro e inizializzo un nuovo record da importare
                                Dim TSval As String = ""
                                Dim TSrec As New TS_Record

                                With TSrec
                                    '-- Assegno idUser, logCode, logAction, logTime, deviceNum, logMode, Valid
                                    .idUser = mdlComune.ValidateField(dataReader("Userid"))
                                    .logCode = mdlComune.ValidateField(dataReader("WorkType"))

                                    '-- LOGACTION
                                    TSval = mdlComune.ValidateField(dataReader("CheckType"))
                                    ' CheckType accepts either letters or digits: "I" or "0" is an
                                    ' entry (0), "O" or "1" is an exit (1), and any other value
                                    ' becomes ts_directions.ND.
                                    If TSval = "I" OrElse TSval = "0" Then
                                        .logAction = 0
                                    ElseIf TSval = "O" OrElse TSval = "1" Then
                                        .logAction = 1
                                    Else
                                        .logAction = tscore.ts_directions.ND
                                    End If

                                    '-- LOG TIME
                                    .logTime = mdlComune.ValidateField(CDate(dataReader("CheckTime")))

                                    '-- DEVICENUM
                                    TSval = mdlComune.ValidateField(dataReader("Sensorid"))
                                    ' deviceNum is set only when Sensorid is numeric; otherwise
                                    ' TS_Record keeps its default.
                                    If IsNumeric(mdlComune.ValidateField(dataReader("Sensorid"))) Then .deviceNum = CInt(TSval)

                                    '-- LOGMODE
                                    If IsNumeric(mdlComune.ValidateField(dataReader("AttFlag"))) Then .logMode = mdlComune.ValidateField(dataReader("AttFlag"))

                                    '-- VALID    
                                    Dim TSStatus As Object = mdlComune.ValidateField(dataReader("Status"))
                                    If IsNumeric(TSStatus) Then
                                        ' Status 0 or 1 marks the record valid; 2 or higher marks
                                        ' it invalid, and a non-numeric status leaves Valid at its
                                        ' default.
                                        .Valid = TSStatus < 2
                                    End If

                                    '-- Aggiungo il record alla collection
                                    TScoll.Add(.Clone)
                                End With
                            End If
                        Loop
                    End If
                    dataReader.Close()


                    If Not IsNothing(TScoll) Then
                        '-- VARIABILI DI LAVORO PER CHIEDERE SCRITTURA RECORDS AL SMARTSYNC A GRUPPI DI N
                        Dim TSRecords As New List(Of TS_Record)
                        ' Records are sent to SmartSync.ScriviRecord in groups of 25. With 60
                        ' records, writes happen at ii = 25 and ii = 50, and the remaining 10 go
                        ' in the call after the loop, so progress reads 25, 50 and then 60.
                        Dim GroupVal As Integer = 25

                        For ii As Integer = 1 To TScoll.Count()

                            If bgIAL.CancellationPending Then
                                Exit For
                            Else
                                ' ii runs from 1, so item ii - 1 is taken; the Mod test below then
                                ' fires after every 25th record.
                                TSRecords.Add(TScoll(ii - 1).Clone)

                                If (ii Mod GroupVal = 0) Then
                                    Dim IALres = mdlComune.APP.Services.SmartSync.ScriviRecord(TScn, TSRecords, Nothing, False, False, Nothing)
                                    num_records_ts += IALres.newRecords
                                    ' ScriviRecord also reports users it created while writing
                                    ' records, and those are added to the user total shown at the
                                    ' end.
                                    num_user += IALres.newUsers

                                    bgIAL.ReportProgress(ii)
                                    TSRecords.Clear()
                                End If

                            End If
                        Next

                        If Not IsNothing(TSRecords) Then
                            ' Sends whatever is left after the last full group; when the count is
                            ' an exact multiple of 25 the list was just cleared, so this call gets
                            ' no records.
                            Dim IALres = mdlComune.APP.Services.SmartSync.ScriviRecord(TScn, TSRecords, Nothing, False, False, Nothing)
                            num_records_ts += IALres.newRecords
                            num_user += IALres.newUsers
                            bgIAL.ReportProgress(TScoll.Count())
                        End If
                    End If

                End If

                ' The shared mdlComune.refreshUtenti is set to 0 when any user came in, either
                ' from the users step or from records that created users.
                If num_user > 0 Then mdlComune.refreshUtenti = 0

                '-- DEVICES
                If ckIAL_devices.Checked AndAlso num_dev_IAL > 0 And (bgIAL.CancellationPending = False) Then
                    ' Devices come from dbUnits first and then from FingerClient, into one
                    ' ts_devices table, and each inserted row adds one to num_devices.
                    bgIAL.ReportProgress(-6, num_dev_IAL)
                    '-- VARIABILI DI LAVORO
                    Dim tsID As String

                    '-- iDrive ... Inserimento dispositivi
                    DBCMD = New OleDbCommand("SELECT * FROM dbUnits ORDER BY Clientid", DBCN)
                    dataReader = DBCMD.ExecuteReader()
                    If dataReader.HasRows = True Then
                        Do While dataReader.Read() And bgIAL.CancellationPending = False
                            tsID = ""
                            Dim tvDevice As New CModule.Devices.TS_Device

                            Dim TSDevNum As Boolean = False
                            With tvDevice
                                .devNum = dataReader("Clientid")
                                ' Source numbers above 999 restart at 1. The loop then looks for
                                ' the first devNum not yet in ts_devices, so for Clientid 3 with 3
                                ' and 4 taken, the device gets 5. If the search passes 999,
                                ' TSDevNum stays False and the device is skipped.
                                If .devNum > 999 Then .devNum = 1
                                Do While TSDevNum = False
                                    If Not IsNothing(ToolKit.mysql.Scalar(String.Format("SELECT idDevice FROM ts_devices WHERE devNum = {0}", .devNum), TScn)) Then
                                        .devNum += 1
                                        If .devNum > 999 Then Exit Do
                                    Else
                                        TSDevNum = True
                                    End If
                                Loop

                                If TSDevNum = True Then
                                    tsID = dataReader("MachineNumber").ToString
                                    ' An empty MachineNumber becomes devKey 0.
                                    If tsID = "" Then tsID = 0
                                    .devKey = tsID
                                    .devName = dataReader("ClientName")
                                    .addr = dataReader("IpAddress")
                                    '-- Connessione
                                    tsID = dataReader("Port")
                                    ' A numeric Port value means a TCP device. Any other value is
                                    ' read as a serial port name with "COM" removed, so "COM3"
                                    ' gives COM_port "3".
                                    If IsNumeric(tsID) Then
                                        .connType = CModule.Devices.ts_connection_mode.TCP
                                    Else
                                        tsID = tsID.Replace("COM", "")
                                        .COM_port = tsID
                                        .connType = CModule.Devices.ts_connection_mode.COM
                                    End If

                                    '-- Tipo dispositivo
                                    tsID = dataReader("MachineType").ToString.ToUpper
                                    ' The type name is matched in upper case. I980 or XFACE gives
                                    ' iDrive on port 4370, M3 gives iDrive_REST on port 2000, and
                                    ' any other type leaves devType and Port at their defaults.
                                    If (tsID.IndexOf("I980") >= 0 Or tsID.IndexOf("XFACE") >= 0) Then
                                        .devType = CModule.Devices.ts_devices.iDrive
                                        .Port = 4370
                                    ElseIf tsID.IndexOf("M3") >= 0 Then
                                        .devType = CModule.Devices.ts_devices.iDrive_REST
                                        .Port = 2000
                                    End If

                                    '-- Attivo
                                    .Enabled = (dataReader("Enabled") = 1)

                                    ' The insert is parameterized, with values passed in column
                                    ' order after the connection. masterPC is always written as an
                                    ' empty string, and the counter only goes up when Execute
                                    ' reports success.
                                    If ToolKit.mysql.Execute(New System.Text.StringBuilder("INSERT INTO ts_devices (devNum, devName, devType, devKey, connType, addr, port, COM_port, COM_baudrate, masterPC, enabled) 
                                                    VALUES (@devNum, @devName, @devType, @devKey, @connType, @addr, @Port, @COM_port, @COM_baudrate, '', @enabled)").ToString, TScn, .devNum, .devName, .devType, .devKey, .connType, .addr, .Port, .COM_port, .COM_baudrate, .Enabled) Then
                                        num_devices += 1
                                        bgIAL.ReportProgress(num_devices)
                                    End If
                                End If


                            End With
                        Loop
                    End If
                    dataReader.Close()
                    mdlComune.refreshUtenti = 0

                    DBCMD = New OleDbCommand("SELECT * FROM FingerClient ORDER BY Clientid", DBCN)
                    dataReader = DBCMD.ExecuteReader()
                    If dataReader.HasRows = True Then
                        Do While dataReader.Read() And bgIAL.CancellationPending = False
                            Dim tvDevice As New CModule.Devices.TS_Device
                            Dim TSDevNum As Boolean = False

                            ' FingerClient rows with no ClientNumber are skipped. The rest get a
                            ' free devNum through the same 1-to-999 search used for dbUnits.
                            If Not (IsDBNullOrNothing(dataReader("ClientNumber"))) Then
                                With tvDevice
                                    .devNum = dataReader("ClientNumber")
                                    If .devNum > 999 Then .devNum = 1
                                    Do While TSDevNum = False
                                        If Not IsNothing(ToolKit.mysql.Scalar(String.Format("SELECT idDevice FROM ts_devices WHERE devNum = {0}", .devNum), TScn)) Then
                                            .devNum += 1
                                            If .devNum > 999 Then Exit Do
                                        Else
                                            TSDevNum = True
                                        End If
                                    Loop
                                    If TSDevNum = True Then
                                        .devKey = dataReader("Clientid")
                                        .devName = dataReader("ClientName")
                                        ' Every FingerClient device gets port 5010.
                                        .Port = 5010

                                        ' Linkmode 1 or 4 gives TCP and copies the IP address, 0
                                        ' or 3 gives UDP, and 2 gives RS485, with COM_port taken
                                        ' from the IPaddress column only when it is numeric. Other
                                        ' values leave connType at its default.
                                        Select Case dataReader("Linkmode")
                                            Case 1, 4
                                                .connType = CModule.Devices.ts_connection_mode.TCP
                                                .addr = dataReader("IPaddress")
                                            Case 0, 3
                                                .connType = CModule.Devices.ts_connection_mode.UDP
                                            Case 2
                                                .connType = CModule.Devices.ts_connection_mode.RS485
                                                If IsNumeric(dataReader("IPaddress")) Then .COM_port = dataReader("IPaddress")
                                        End Select

                                        ' MachineType 2011 gives SensorNet, and every other value
                                        ' gives iClock.
                                        If dataReader("MachineType") = 2011 Then
                                            .devType = CModule.Devices.ts_devices.SensorNet
                                        Else
                                            .devType = CModule.Devices.ts_devices.iClock
                                        End If


                                        ' This insert has no enabled column, so FingerClient
                                        ' devices take whatever the destination table gives by
                                        ' default.
                                        If ToolKit.mysql.Execute(New System.Text.StringBuilder("INSERT INTO ts_devices (devNum, devName, devType, devKey, connType, addr, port, COM_port, COM_baudrate, masterPC) 
                                                    VALUES (@devNum, @devName, @devType, @devKey, @connType, @addr, @Port, @COM_port, @COM_baudrate, '')").ToString, TScn, .devNum, .devName, .devType, .devKey, .connType, .addr, .Port, .COM_port, .COM_baudrate) Then
                                            num_devices += 1
                                            bgIAL.ReportProgress(num_devices)
                                        End If
                                    End If
                                End With
                            End If

                        Loop
                    End If
                    dataReader.Close()

                End If

            End Using


        Catch ex As Exception
            Console.WriteLine("EX bgIAL_DoWork: " & ex.Message)
            ' Any exception stops the rest of the import. Counts done so far are still reported,
            ' with code -3 instead of -2.
            completed_ok = False
        End Try
        Try
            ' Closes a reader that an exception may have left open; if none was ever opened, or it
            ' is already closed, the empty Catch absorbs the result.
            dataReader.Close()
        Catch ex As Exception
        End Try

        If bgIAL.CancellationPending Then
            ' A cancelled run sends no summary, and RunWorkerCompleted sees e.Cancelled and keeps
            ' the selection for a retry.
            e.Cancel = True
        Else
            ' The order is users, records written, devices, and bgIAL_ProgressChanged reads the
            ' array in that order.
            Dim vals As Integer() = New Integer() {num_user, num_records_ts, num_devices}
            If completed_ok = False Then bgIAL.ReportProgress(-3, vals) Else bgIAL.ReportProgress(-2, vals)
        End If


    End Sub

    ''' <summary>
    ''' Runs on the UI thread and decodes the progress codes. -1 means started, -4/-5/-6 start a
    ''' phase whose bar maximum comes in UserState, -2/-3 end with the totals array, and any other
    ''' value is the current position in the running phase.
    ''' </summary>
    Private Sub bgIAL_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bgIAL.ProgressChanged
        Select Case e.ProgressPercentage
            Case -1
                pIAL_pb.Visible = True
                ' Switches the button to its stop role; IAL_Importa_Click checks for this Tag
                ' value.
                IAL_Importa.Tag = "1"
                IAL_Importa.Text = "Interrompi"
                IAL_Importa.Image = My.Resources.stop_10_32x32
                pIAL.Enabled = False

            Case -2, -3
                Dim vals As Integer() = CType(e.UserState, Integer())
                ' On failure the error box appears first, and the summary of what did get imported
                ' follows in both cases.
                If e.ProgressPercentage = -3 Then MessageBox.Show("Problemi durante l'importazione" & NL & NL & "Il database selezionato non è compatibile con TimeStudio", "Operazione fallita", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                MessageBox.Show("Dati importati:" & NL & NL & "Utenti: " & vals(0) & NL & "Registrazioni: " & vals(1) & NL & "Dispositivi: " & vals(2), "Operazione conclusa", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case -4, -5, -6
                pBarIAL.Value = 0
                Dim progressBar_max As Integer = CInt(e.UserState)
                pBarIAL.Maximum = progressBar_max
                ' The phase caption is kept in the bar's Tag so that each later count message can
                ' start with it.
                If e.ProgressPercentage = -4 Then pBarIAL.Tag = "Importo gli utenti..."
                If e.ProgressPercentage = -5 Then pBarIAL.Tag = "Importo le registrazioni..."
                If e.ProgressPercentage = -6 Then pBarIAL.Tag = "Importo i dispositivi..."
                labLogIAL.Text = pBarIAL.Tag.ToString

            Case Else
                ' Positive values are running counts, not percentages, and are read against the
                ' maximum set when the phase started.
                pBarIAL.Value = e.ProgressPercentage
                labLogIAL.Text = pBarIAL.Tag.ToString & e.ProgressPercentage & " / " & pBarIAL.Maximum
        End Select
    End Sub

    ''' <summary>
    ''' Returns the form to its idle state. After a cancelled run, a pending close request is
    ''' finished here.
    ''' </summary>
    Private Sub bgIAL_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgIAL.RunWorkerCompleted
        If richiesta_chiusura Then
            Me.Close()
        End If

        IAL_Importa.Tag = "0"
        IAL_Importa.Text = "Avvia"
        IAL_Importa.Image = My.Resources.play_32x32
        pIAL.Enabled = True
        pIAL_pb.Visible = False
        pBarIAL.Value = 0

        If e.Cancelled = False Then
            If existing_db.Length > 0 Then
                ' A form opened with a preset database reports success to its caller through
                ' DialogResult, which ends a modal form.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If

            ' Unticking the boxes also disables the Start button through ckIAL_CheckedChanged, and
            ' hiding the panel requires a new file choice.
            ckIAL_users.Checked = False
            ckIAL_records.Checked = False
            ckIAL_devices.Checked = False
            pIAL_sel.Visible = False

        Else
            ' The button was disabled when the stop was requested; the boxes stay ticked so the
            ' import can be started again.
            IAL_Importa.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Shared by all three checkboxes: Start is enabled while at least one is ticked.
    ''' </summary>
    Private Sub ckIAL_CheckedChanged(sender As Object, e As EventArgs) Handles ckIAL_users.CheckedChanged, ckIAL_records.CheckedChanged, ckIAL_devices.CheckedChanged
        IAL_Importa.Enabled = (ckIAL_users.Checked Or ckIAL_records.Checked Or ckIAL_devices.Checked)
    End Sub

    ''' <summary>
    ''' While an import runs, closing is cancelled and turned into a stop request. The click takes
    ''' the Tag "1" branch of IAL_Importa_Click, and RunWorkerCompleted closes the form once the
    ''' worker stops.
    ''' </summary>
    Private Sub frmImport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        richiesta_chiusura = True

        If bgIAL.IsBusy Then
            e.Cancel = True
            IAL_Importa.PerformClick()
        End If

    End Sub
End Class
