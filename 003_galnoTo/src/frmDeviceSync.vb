' Shows per-device progress while the shared SmartSync service either downloads records from a
' list of devices or uploads users to them. On load it builds a four-column table with one row per
' device, maps each device to its row controls in a dictionary, and subscribes to each device's
' ReportStatus event and to the service's progress and end events. Only then does it start the
' service's Run on a background task. The service handlers marshal onto the UI thread with Invoke.
' When the service signals the end, the handlers are removed and the stop button becomes a close
' button that sets DialogResult to OK; until then, a user close is turned into a cancellation
' request.
Imports System.Text
Imports System.Windows.Forms.Design
Imports CModule.Devices
Imports tscore

Public Class frmDeviceSync
    ''' <summary>
    ''' InitializeComponent must run first so the designer controls exist before Load uses them; the
    ''' Devices field then refers to the passed sequence instead of its initial empty List.
    ''' </summary>
    Sub New(ByVal Devices As IEnumerable(Of IA_Device), ByVal Action As ESyncAction)
        InitializeComponent()
        ' Aggiungi il codice del costruttore dopo la chiamata a InitializeComponent().
        Me.Devices = Devices
        Me.Action = Action
    End Sub

    ''' <summary>
    ''' Enumerated in several places: for the row count, to build the rows, and again to remove the
    ''' ReportStatus handlers at the end.
    ''' </summary>
    Public Devices As New List(Of IA_Device)
    Public Action As ESyncAction
    ''' <summary>
    ''' Built by SetupDeviceRows and read by DeviceMessageHandler to find the row of the reporting
    ''' device; Dictionary.Add throws if the same device appears twice in Devices.
    ''' </summary>
    Private DeviceControlLinkList As Dictionary(Of IA_Device, FrmDeviceRow)
    ''' <summary>
    ''' Holds the last record action seen by the overall download bar; a different action resets
    ''' that bar.
    ''' </summary>
    Private LastAction As DownloadRecord_Action = Nothing
    Private BlockDownloadMessage As Boolean = False

    Private Sub SetupTableLayout()
        ' An upload has no overall record bar, so the bar and its caption are hidden and the panel
        ' grows by 23 pixels.
        If Action = ESyncAction.UploadUsers Then
            Panel2.Height += 23
            Pb_RecordDownload.Visible = False
            Lb_Desc.Visible = False
        Else
            Pb_RecordDownload.Visible = True
            Lb_Desc.Visible = True
        End If

        ' The header labels from the designer are moved into row 0 of this new panel, which
        ' becomes the table used by SetupDeviceRows.
        Main_TbLayOut = New TableLayoutPanel
        Main_TbLayOut.DoubleBuffering(True)
        Main_TbLayOut.AutoScroll = True
        Main_TbLayOut.CellBorderStyle = TableLayoutPanelCellBorderStyle.Single

        'Colonne
        Main_TbLayOut.ColumnCount = 4
        ' Columns hold, in order, the device name, its progress bar, the status text and the
        ' status icon; SetupDeviceRows uses the same column indexes 0 to 3.
        Main_TbLayOut.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 20))
        Main_TbLayOut.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 20))
        Main_TbLayOut.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
        Main_TbLayOut.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 10))

        ' Controls.Add takes column then row, so all four headers go into row 0.
        Main_TbLayOut.Controls.Add(Label5, 3, 0)
        Main_TbLayOut.Controls.Add(Lb_Title, 2, 0)
        Main_TbLayOut.Controls.Add(Lb_TitleProgress, 1, 0)
        Main_TbLayOut.Controls.Add(Lb_TitleDevice, 0, 0)

        Main_TbLayOut.Dock = DockStyle.Fill
        Main_TbLayOut.Location = New System.Drawing.Point(0, 0)
        Main_TbLayOut.Name = "Main_TbLayOut"

        'Righe
        Main_TbLayOut.RowCount = Devices.Count + 2
        Main_TbLayOut.RowStyles.Add(New RowStyle(SizeType.Absolute, 30))
        ' Adds RowCount - 1 styles of 40 pixels after the 30-pixel header style; with 3 devices
        ' RowCount is 5, giving one 30-pixel row and four 40-pixel rows.
        For i As Integer = 2 To Main_TbLayOut.RowCount
            Main_TbLayOut.RowStyles.Add(New RowStyle(SizeType.Absolute, 40))
        Next

        Main_TbLayOut.Size = New System.Drawing.Size(1000, 476)
        Main_TbLayOut.TabIndex = 0

        Main_TbLayOut.ResumeLayout(False)
        Main_TbLayOut.PerformLayout()

        Panel2.Controls.Add(Main_TbLayOut)

        ' With 3 devices RCount is 5, so the height becomes 4 * 50 + 30 = 230.
        Dim RCount As Integer = Main_TbLayOut.RowCount
        Main_TbLayOut.Size = New Size(Main_TbLayOut.Size.Width, (RCount - 1) * 50 + 30)
    End Sub
    ''' <summary>
    ''' The table must exist before SetupDeviceRows adds cells to it. Handlers are attached before
    ''' Run starts, so the first events are not missed.
    ''' </summary>
    Private Sub FrmDeviceSync_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClockSync = APP.Advanced.ClockSync
        SetupTableLayout()
        SetupDeviceRows()

        Dim SS As TS_SmartSync = APP.Services.SmartSync

        If Action = ESyncAction.DownloadRecords Then
            Me.Text = "Scarico Registrazioni"
            AddHandler SS.DownloadProgress, AddressOf DownloadRecordHandler
            AddHandler SS.DownloadEnded, AddressOf DL_Ended_ResetAll
            Lb_Desc.Text = "Scarico registrazioni dai dispostivi..."
        ElseIf Action = ESyncAction.UploadUsers Then
            Me.Text = "Sincronizzazione Utenti"
            AddHandler SS.UploadEnded, AddressOf UL_Ended_ResetAll
        End If

        ' Run executes on a thread-pool thread so the dialog stays responsive, which is why the
        ' service events can arrive off the UI thread.
        Task.Run(Sub() SS.Run(Action, Devices))
    End Sub
    ''' <summary>
    ''' Invoke runs the reset synchronously on the UI thread when the event is raised from the
    ''' worker.
    ''' </summary>
    Private Sub UL_Ended_ResetAll()
        If Me.InvokeRequired Then
            Me.Invoke(Sub() UL_Ended_ResetAll_Method())
        Else
            UL_Ended_ResetAll_Method()
        End If
    End Sub
    ''' <summary>
    ''' The service is application-wide, so its handler is removed here and is not left pointing at
    ''' this form. The button is re-enabled because a cancel request may have disabled it. The stop
    ''' logic is replaced with a lambda whose DialogResult of OK closes the dialog and lets
    ''' FormClosing allow it.
    ''' </summary>
    Private Sub UL_Ended_ResetAll_Method()
        'Rimozione dell'event handler
        RemoveHandler APP.Services.SmartSync.UploadEnded, AddressOf UL_Ended_ResetAll

        'Modifica controlli
        Bu_Stop.Text = "Chiudi"
        Bu_Stop.Image = My.Resources.close
        Bu_Stop.Enabled = True
        RemoveHandler Bu_Stop.Click, AddressOf bu_stop_Click
        AddHandler Bu_Stop.Click, Sub(a, b) Me.DialogResult = DialogResult.OK

        'Rimozione handler device
        For Each Dev As IA_Device In Devices
            RemoveHandler Dev.ReportStatus, AddressOf DeviceMessageHandler
        Next
    End Sub
    Private Sub DL_Ended_ResetAll()
        If Me.InvokeRequired Then
            Me.Invoke(Sub() DL_Ended_ResetAll_Method())
        Else
            DL_Ended_ResetAll_Method()
        End If
    End Sub
    ''' <summary>
    ''' Same reset as for uploads, but both the progress and end handlers of the download are
    ''' removed.
    ''' </summary>
    Private Sub DL_Ended_ResetAll_Method()
        'Rimozione event handler
        RemoveHandler APP.Services.SmartSync.DownloadProgress, AddressOf DownloadRecordHandler
        RemoveHandler APP.Services.SmartSync.DownloadEnded, AddressOf DL_Ended_ResetAll

        'Modifica controlli
        RemoveHandler Bu_Stop.Click, AddressOf bu_stop_Click
        Bu_Stop.Text = "Chiudi"
        Bu_Stop.Image = My.Resources.close
        Bu_Stop.Enabled = True
        AddHandler Bu_Stop.Click, Sub(a, b) Me.DialogResult = DialogResult.OK

        'Rimozione handler device
        For Each Dev As IA_Device In Devices
            RemoveHandler Dev.ReportStatus, AddressOf DeviceMessageHandler
        Next
    End Sub
    ''' <summary>
    ''' RowNum starts at 1 because row 0 holds the headers. Each device gets a FrmDeviceRow that
    ''' bundles its four cell controls.
    ''' </summary>
    Private Sub SetupDeviceRows()
        Dim RowNum As Integer = 1
        DeviceControlLinkList = New Dictionary(Of IA_Device, FrmDeviceRow)

        For Each dev As IA_Device In Devices
            Dim TemplateObj As New FrmDeviceRow

            Dim LbName As New Label
            LbName.DoubleBuffering(True)
            LbName.Font = New Font("Dax-Regular", 10, GraphicsUnit.Point)
            LbName.Dock = DockStyle.None
            LbName.TextAlign = ContentAlignment.MiddleCenter
            LbName.Text = dev.devName
            Main_TbLayOut.Controls.Add(LbName, 0, RowNum)
            LbName.Location = New Point(0, 0)
            ' The label is sized to the current width and height of its own cell, and then
            ' anchored to None so it stays centred in that cell.
            Dim Index As TableLayoutPanelCellPosition = Main_TbLayOut.GetCellPosition(LbName)
            LbName.Size = New Size(Main_TbLayOut.GetColumnWidths()(Index.Column), Main_TbLayOut.GetRowHeights()(Index.Row))
            LbName.Anchor = AnchorStyles.None
            TemplateObj.LabelName = LbName

            Dim PbProgress As New ProgressBar
            PbProgress.DoubleBuffering(True)
            ' Anchored left and right so the bar stretches across its column.
            PbProgress.Anchor = AnchorStyles.Left Or AnchorStyles.Right
            PbProgress.Size = New Size(200, 25)
            PbProgress.Location = New Point(5, 5)
            Main_TbLayOut.Controls.Add(PbProgress, 1, RowNum)
            TemplateObj.ProgBar = PbProgress

            Dim LbDescription As New Label
            LbDescription.DoubleBuffering(True)
            LbDescription.Font = New Font("Dax-Regular", 10, GraphicsUnit.Point)
            LbDescription.AutoSize = True
            LbDescription.TextAlign = ContentAlignment.MiddleCenter
            ' Thirty spaces give the auto-sized label a starting width before any status text
            ' arrives.
            LbDescription.Text = "".PadLeft(30, " "c)
            Main_TbLayOut.Controls.Add(LbDescription, 2, RowNum)
            LbDescription.Dock = DockStyle.Fill
            Main_TbLayOut.GetCellPosition(LbDescription)
            TemplateObj.LabelDesc = LbDescription

            Dim PbImage As New PictureBox
            PbImage.DoubleBuffering(True)

            PbImage.Dock = DockStyle.Fill
            PbImage.SizeMode = PictureBoxSizeMode.CenterImage
            Main_TbLayOut.Controls.Add(PbImage, 3, RowNum)
            ' Gray is the neutral starting icon, the same one QueueInfo sets.
            PbImage.Image = My.Resources.circle_gray_32x32
            TemplateObj.PictureBox = PbImage

            TemplateObj.Device = dev
            RowNum += 1


            DeviceControlLinkList.Add(dev, TemplateObj)
            TemplateObj.Sender = Me

            ' Removed again by the end handlers once the service finishes.
            AddHandler dev.ReportStatus, AddressOf DeviceMessageHandler
        Next
    End Sub
    Sub DownloadRecordHandler(ByVal RecordAction As DownloadRecord_Action, ByVal Count As Integer, ByVal DevName As String)
        'Possibilita cross thread
        If InvokeRequired Then
            Invoke(Sub() DownloadRecordHandler_Method(RecordAction, Count, DevName))
        Else
            DownloadRecordHandler_Method(RecordAction, Count, DevName)
        End If
    End Sub
    ''' <summary>
    ''' A change of RecordAction resets the bar to the new Count; later calls with the same action
    ''' ignore Count and only step by one. Example: the first GetAverage call with Count 100 sets
    ''' Maximum 100 and steps to 1, so the text reads 1/100. PerformStep stops at Maximum.
    ''' </summary>
    Private Sub DownloadRecordHandler_Method(ByVal RecordAction As DownloadRecord_Action, ByVal Count As Integer, ByVal DevName As String)
        If Not BlockDownloadMessage Then
            'Allocazione barra
            If LastAction <> RecordAction Then
                Pb_RecordDownload.Maximum = Count
                Pb_RecordDownload.Value = 0
                Pb_RecordDownload.Step = 1
                LastAction = RecordAction
            End If

            Pb_RecordDownload.PerformStep()
            If RecordAction = DownloadRecord_Action.GetAverage Then
                Lb_Desc.Text = String.Format("Comparazione registrazioni ... {0}/{1}", Pb_RecordDownload.Value, Pb_RecordDownload.Maximum)
            Else
                ' The device name is added to the text only when the service supplies a non-blank
                ' one.
                If Not String.IsNullOrWhiteSpace(DevName) Then
                    Lb_Desc.Text = String.Format("Scrittura registrazioni da {0} ... {1}/{2}", DevName, Pb_RecordDownload.Value, Pb_RecordDownload.Maximum)
                Else
                    Lb_Desc.Text = String.Format("Scrittura registrazioni ... {0}/{1}", Pb_RecordDownload.Value, Pb_RecordDownload.Maximum)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' e.data is expected to be a List(Of Object) whose item 0 is the DeviceStatusReport and, for
    ''' the start events, item 1 an Integer total; other shapes make the casts throw. This handler
    ''' runs on the thread that raises ReportStatus.
    ''' </summary>
    Sub DeviceMessageHandler(ByVal DevObj As Object, ByVal e As DeviceMessageEventArgs) 'HANDLER CHE GESTISCE I MESSAGGI DEI DISPOSITIVI
        Dim Dev As IA_Device = DevObj

        ' Devices with no row are ignored.
        If DeviceControlLinkList.ContainsKey(Dev) Then
            Dim ThisDevRow As FrmDeviceRow = DeviceControlLinkList(Dev)

            Dim Evento As DeviceStatusReport = DirectCast(CType(e.data, List(Of Object))(0), DeviceStatusReport)
            Dim Event_Build As New StringBuilder

            ' The default icon is applied only when a case sets PicFlag; otherwise the current
            ' icon stays.
            Dim PicResult As Bitmap = My.Resources.circle_gray_32x32
            Dim PicFlag As Boolean = False

            ' After a Report_Error on this row, every later message is ignored, so its red icon
            ' and error text stay.
            If Not ThisDevRow.ErrorOccured Then
                Select Case Evento
                    Case DeviceStatusReport.QueueInfo
                        FormatEvent(Event_Build, Evento)
                        PicResult = My.Resources.circle_gray_32x32
                        PicFlag = True

                    Case DeviceStatusReport.ReSync
                        FormatEvent(Event_Build, Evento)
                        PicResult = My.Resources.loading_spinner_32x32
                        PicFlag = True

                    ' Only the text changes, so the spinner set by ReSync is kept.
                    Case DeviceStatusReport.Init

                        FormatEvent(Event_Build, Evento)

                    Case DeviceStatusReport.ConnectionError
                        FormatEvent(Event_Build, Evento)
                        PicResult = My.Resources.circle_red_32x32
                        PicFlag = True

                    ' Starts the write phase with the bar reset to 0/1; this text shows no count.
                    Case DeviceStatusReport.GetData_RecordCompleted
                        ThisDevRow.ProgBar.Maximum = 1
                        ThisDevRow.ProgBar.Value = 0
                        ThisDevRow.ProgBar.Step = 1

                        FormatEvent(Event_Build, Evento)

                    Case DeviceStatusReport.GetData_RecordStart,
                        DeviceStatusReport.GetData_UserStart,
                        DeviceStatusReport.SetData_RecordStart,
                        DeviceStatusReport.DeleteData_Start,
                        DeviceStatusReport.SyncData_User

                        ' A total of 0 becomes Maximum 1, so the text reads 0/1; a total of 250
                        ' reads 0/250.
                        Dim Total As Integer = DirectCast(CType(e.data, List(Of Object))(1), Integer)
                        ThisDevRow.ProgBar.Maximum = If(Total <> 0, Total, 1)
                        ThisDevRow.ProgBar.Value = 0
                        ThisDevRow.ProgBar.Step = 1

                        FormatEvent(Event_Build, Evento)
                        Event_Build.Append(" "c)
                        FormatProgressBar(Event_Build, ThisDevRow.ProgBar)

                    Case DeviceStatusReport.SetData_Record,
                        DeviceStatusReport.GetData_Users,
                        DeviceStatusReport.GetData_UsersNext,
                        DeviceStatusReport.SetData_User,
                        DeviceStatusReport.DeleteData_User
                        ' Each item advances the bar by one, for example "Caricamento utente...
                        ' 3/250".
                        ThisDevRow.ProgBar.PerformStep()

                        FormatEvent(Event_Build, Evento)
                        Event_Build.Append(" "c)
                        FormatProgressBar(Event_Build, ThisDevRow.ProgBar)

                    Case DeviceStatusReport.Disconnected_Device
                        ' Once the counter reaches 2 the completion is final, so the disconnect
                        ' that follows is not shown; this case changes only the text and never the
                        ' icon.
                        If Not ThisDevRow.CompletedCounter >= 2 Then
                            Event_Build.Append("Disconnesso!")
                        End If
                        'N.B. Lo stato di disconessione viene rapportato anche dopo la fase
                        'di disconnessione volontaria eseguita al termine delle operazioni

                    Case DeviceStatusReport.ActionCompleted
                        'Messaggio di operazione completata
                        ThisDevRow.CompletedCounter += 1
                        ' An upload ignores the first ActionCompleted and marks the row complete
                        ' on the second; a download marks it on every one. Example upload: counter
                        ' 1 shows nothing, counter 2 fills the bar and shows green.
                        If ThisDevRow.CompletedCounter > 1 Or Action = ESyncAction.DownloadRecords Then
                            FormatEvent(Event_Build, Evento)
                            ThisDevRow.ProgBar.Value = ThisDevRow.ProgBar.Maximum
                            PicResult = My.Resources.circle_green_32x32
                            PicFlag = True
                        End If

                    Case DeviceStatusReport.WaitingForCancellation
                        FormatEvent(Event_Build, Evento)

                    Case DeviceStatusReport.UserCancelled
                        FormatEvent(Event_Build, Evento)
                        PicResult = My.Resources.circle_red_32x32
                        PicFlag = True

                    Case DeviceStatusReport.Report_Error
                        ' The flag is set before this message is rendered, so this error is shown
                        ' and everything after it is ignored.
                        ThisDevRow.ErrorOccured = True
                        FormatEvent(Event_Build, Evento)
                        PicResult = My.Resources.circle_red_32x32
                        PicFlag = True

                    Case DeviceStatusReport.SFTP_LowTransfer_Error
                        FormatEvent(Event_Build, Evento)
                        ' This warning does not set ErrorOccured, so later messages still update
                        ' the row.
                        PicResult = My.Resources.circle_lightorange_32x32
                        PicFlag = True

                End Select

                'Aggiornamento descrizione
                If Event_Build.Length > 0 Then ThisDevRow.LabelDesc.Text = Event_Build.ToString

                'Aggiornamento immagine
                If PicFlag Then
                    ' The image is replaced only when the chosen case picked one.
                    ThisDevRow.PictureBox.Image = PicResult
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Appends the count as Value/Maximum, for example 3/250.
    ''' </summary>
    Private Sub FormatProgressBar(ByRef Sb As StringBuilder, ByVal ProgBar As ProgressBar)
        Sb.Append(String.Format("{0}/{1}", ProgBar.Value, ProgBar.Maximum))
    End Sub
    ''' <summary>
    ''' Maps a status to its Italian text. Statuses with no case append nothing, and the caller then
    ''' keeps the previous description.
    ''' </summary>
    Private Sub FormatEvent(ByRef Sb As StringBuilder, ByVal EventType As DeviceStatusReport, Optional UserID As Integer? = Nothing)
        Dim User_ID As String = ""
        If UserID IsNot Nothing Then
            User_ID = UserID.ToString
        End If

        Select Case EventType
            'OPERAZIONI IN CORSO
            Case DeviceStatusReport.GetData_Users
                Sb.Append("Lettura registrazioni...")
            Case DeviceStatusReport.SetData_User
                Sb.Append("Caricamento utente...")
            Case DeviceStatusReport.DeleteData_User
                Sb.Append("Cancellazine utente...")
            Case DeviceStatusReport.SyncData_User
                Sb.Append("Salvataggio su PC...")
            Case DeviceStatusReport.SetData_Record
                Sb.Append("Scrittura registrazione ...")
            Case DeviceStatusReport.GetData_RecordStart
                Sb.Append("Avvio lettura registrazioni...")
            Case DeviceStatusReport.SetData_RecordStart
                Sb.Append("Avvio carico utenti")
            Case DeviceStatusReport.DeleteData_Start
                Sb.Append("Inizio cancellazione utenti")
            Case DeviceStatusReport.GetData_UserStart
                Sb.Append("Lettura elenco utenti...")
            Case DeviceStatusReport.GetData_UsersNext
                Sb.Append("Lettura elenco utenti...")

            'NOTIFICHE
            Case DeviceStatusReport.SFTP_LowTransfer_Error
                Sb.Append("Dispositivo occupato")

            'ERRORI
            Case DeviceStatusReport.Report_Error
                Sb.Append("Errore durante lo scarico")
            Case DeviceStatusReport.UserCancelled
                Sb.Append("Interrotto")
            Case DeviceStatusReport.WaitingForCancellation
                Sb.Append("Interruzione...")
            Case DeviceStatusReport.QueueInfo 'IN CODA
                Sb.Append("In coda...")


            Case DeviceStatusReport.ReSync 'INIZIO SCARICO
                Sb.Append("Connessione...")
            Case DeviceStatusReport.Init
                Sb.Append("Connesso!")


            Case DeviceStatusReport.ConnectionError
                Sb.Append("Dispositivo non raggungibile")

            Case DeviceStatusReport.GetData_RecordCompleted
                Sb.Append("Inizio scrittura record...")

            Case DeviceStatusReport.ActionCompleted
                Sb.Append("Completato!")

        End Select
    End Sub

    ''' <summary>
    ''' HasFlag lets an Action carrying both flags request both cancellations. A flag is set only
    ''' while the service reports that operation as active, so clicking when nothing is running
    ''' changes nothing. The button stays disabled until an end handler turns it into Close.
    ''' </summary>
    Private Sub bu_stop_Click(sender As Object, e As EventArgs) Handles Bu_Stop.Click
        Dim Cancelled As Boolean = False

        If Action.HasFlag(ESyncAction.DownloadRecords) Then
            If APP.Services.SmartSync.IsDownloading Then
                Cancelled = True
                APP.Services.SmartSync.CancelDownload = True
            End If
        End If
        If Action.HasFlag(ESyncAction.UploadUsers) Then
            If APP.Services.SmartSync.IsUploading Then
                Cancelled = True
                APP.Services.SmartSync.CancelUpload = True
            End If
        End If

        If Cancelled Then
            Bu_Stop.Text = "Interruzione..."
            Bu_Stop.Image = Nothing
            Bu_Stop.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Until DialogResult is OK, a user close is cancelled and turned into a stop click. Close
    ''' reasons other than UserClosing are let through.
    ''' </summary>
    Private Sub FrmDeviceSync_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Me.DialogResult <> DialogResult.OK Then
            If e.CloseReason = CloseReason.UserClosing Then
                e.Cancel = True
                If Bu_Stop.Enabled Then
                    Bu_Stop.PerformClick()
                End If
            End If
        End If
    End Sub

End Class
