' Loads a user-picked .KQ record file into a grid and imports the chosen rows as TS_Record entries
' through SmartSync. ApriReg_Click checks the 3-byte record-count header against the file length.
' ConvertKQ then splits the body into 14-byte kqFileRecord objects, builds the grid columns with
' FillColumns and binds the list. The shared use_selected flag, set during conversion, decides
' whether ImportaReg_Click takes only the selected rows or every row. ConvertYG and ConvertZW
' parse 28-byte and 344-byte layouts into the other nested record classes in the same way.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports tscore
Imports tscore.ts_directions
Imports tscore.mdlComune
Imports CModule.Devices

Public Class frmUdisk_AV

    Friend device As IA_Device

    ''' <summary>
    ''' Above this many records the grid drops multi-selection and the select-all button, and the
    ''' import takes every row instead of the selection.
    ''' </summary>
    Friend maxRecords As Integer = 15000
    ''' <summary>
    ''' Set by ConvertKQ and read by ImportaReg_Click and DGV_DownReg_DataSourceChanged, so it must
    ''' be updated before the new DataSource is bound.
    ''' </summary>
    Friend use_selected As Boolean = True

    Private Sub ApriReg_Click(sender As Object, e As EventArgs) Handles ApriReg.Click
        Dim dlg As OpenFileDialog = New OpenFileDialog()
        Dim data As Byte()
        Dim dPath As String

        dlg.Filter = "Record File|*.KQ"

        If dlg.ShowDialog() = DialogResult.OK Then
            dPath = dlg.FileName
            If File.Exists(dlg.FileName) Then
                data = File.ReadAllBytes(dlg.FileName)
                ' Guards the header read below, which touches bytes 0 to 2 unconditionally.
                If data.Length < 3 Then
                    MessageBox.Show("File vuoto", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
                End If
                Dim ftype As String = Path.GetExtension(dPath)

                If String.Equals(ftype, ".KQ", StringComparison.OrdinalIgnoreCase) Then
                    ' The count is 24-bit big-endian: bytes 00 01 2C are reversed and padded to 2C
                    ' 01 00 00, giving 300.
                    Dim rc As Integer = BitConverter.ToInt32({data(2), data(1), data(0), &H0}, 0)                ' numero dei record
                    ' The body must hold exactly rc records of 14 bytes after the header, so 300
                    ' records need 3 + 4200 = 4203 bytes and any trailing or missing byte rejects
                    ' the file.
                    If (data.Length - 3 - (rc * 14)) = 0 Then
                        ConvertKQ(data, rc)
                        tabRegistrazioni.Text = "DOWNLOAD REGISTRAZIONI"
                        textLogs.AppendText(String.Format("Lettura registrazioni su file...completata! ({0}){1}", rc.ToString, NL))
                    Else
                        MessageBox.Show("File non valido!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Else
                    MessageBox.Show("File non valido!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If
    End Sub

    Private Sub ConvertKQ(ByVal FileData As Byte(), ByVal RecordCount As Integer)
        ' Reading starts at offset 3, right after the count header, and advances 14 bytes per
        ' record.
        Dim rLetturaCorrente As Integer = 3, nrec As Integer = 1, registrazioni As New List(Of kqFileRecord)
        If (FileData.Length - 3 - (RecordCount * 14)) = 0 Then
            For nrec = 1 To RecordCount
                Dim curReg(13) As Byte
                For j = 0 To 13
                    curReg(j) = FileData(rLetturaCorrente)
                    rLetturaCorrente += 1
                Next

                registrazioni.Add(New kqFileRecord(curReg))

            Next

            ' Turning off auto-generation before binding keeps the grid to the columns FillColumns
            ' builds.
            DGV_DownReg.AutoGenerateColumns = False
            FillColumns(GetType(kqFileRecord))
            ' This must run before the DataSource assignment, because DataSourceChanged reads
            ' use_selected to decide whether to select all rows.
            use_selected = RecordCount <= maxRecords
            DGV_DownReg.MultiSelect = use_selected
            SelezionaReg.Visible = use_selected
            DGV_DownReg.DataSource = New BindingList(Of kqFileRecord)(registrazioni)

        End If
    End Sub

    Private Sub ConvertYG(ByVal FileData As Byte(), ByVal RecordCount As Integer)
        Dim rLetturaCorrente As Integer = 0, nrec As Integer = 1,
            registrazioni As New List(Of yg2FileRecord)
        ' Same header-plus-fixed-records check as ConvertKQ, with 28-byte records, so 10 records
        ' need 283 bytes.
        If (FileData.Length - 3 - (RecordCount * 28)) = 0 Then
            rLetturaCorrente = 3
            For nrec = 1 To RecordCount
                Dim curReg(27) As Byte
                For j = 0 To 27
                    curReg(j) = FileData(rLetturaCorrente)
                    rLetturaCorrente += 1
                Next
                registrazioni.Add(New yg2FileRecord(curReg))

            Next

            DGV_DownReg.AutoGenerateColumns = False
            FillColumns(GetType(yg2FileRecord))
            DGV_DownReg.DataSource = New BindingList(Of yg2FileRecord)(registrazioni)
        End If
    End Sub


    Private Sub ConvertZW(ByVal FileData As Byte(), ByVal RecordCount As Integer)
        Dim rLetturaCorrente As Integer = 3, nrec As Integer = 1, registrazioni As New List(Of zwFileRecord)

        ' Each record here is 344 bytes: 6 header bytes plus 338 data bytes, matching the size of
        ' zwFileRecord.Data.
        If (FileData.Length - 3 - (RecordCount * 344)) = 0 Then
            For nrec = 1 To RecordCount
                Dim curReg(343) As Byte
                For j = 0 To 343
                    curReg(j) = FileData(rLetturaCorrente)
                    rLetturaCorrente += 1
                Next
                registrazioni.Add(New zwFileRecord(curReg))
            Next
            DGV_DownReg.AutoGenerateColumns = False
            FillColumns(GetType(zwFileRecord))
            DGV_DownReg.DataSource = New BindingList(Of zwFileRecord)(registrazioni)
        End If
    End Sub

    Private Sub ImportaReg_Click(sender As Object, e As EventArgs) Handles ImportaReg.Click
        Dim regList As New List(Of TS_Record)

        Cursor.Current = Cursors.WaitCursor
        ' In selection mode only highlighted rows are imported; otherwise, with more than
        ' maxRecords rows, every bound row is.
        If use_selected Then
            If DGV_DownReg.SelectedRows.Count > 0 Then
                ' Both buttons stay disabled while rows are collected and are re-enabled at the
                ' end, whatever branch ran.
                ImportaReg.Enabled = False
                SelezionaReg.Enabled = False

                For Each row As DataGridViewRow In DGV_DownReg.SelectedRows
                    Dim item As kqFileRecord = row.DataBoundItem
                    ' An ID above Integer.MaxValue fits no user, so its clocking is left out.
                    If item.ID_Utente > Integer.MaxValue Then Continue For
                    Dim rest As New TS_Record
                    rest.deviceNum = device.devNum
                    rest.idUser = CInt(item.ID_Utente)
                    rest.logAction = item.RecordType
                    rest.logCode = item.Codice_Lavoro
                    ' Every imported record gets mode 0; the direction comes from RecordType, not
                    ' from the displayed Azione text.
                    rest.logMode = 0
                    rest.logTime = item.Data
                    regList.Add(rest)
                Next
            End If
        Else
            If DGV_DownReg.Rows.Count > 0 Then
                ImportaReg.Enabled = False
                SelezionaReg.Enabled = False

                For Each row As DataGridViewRow In DGV_DownReg.Rows
                    Dim item As kqFileRecord = row.DataBoundItem
                    If item.ID_Utente > Integer.MaxValue Then Continue For
                    Dim rest As New TS_Record
                    rest.deviceNum = device.devNum
                    rest.idUser = CInt(item.ID_Utente)
                    rest.logAction = item.RecordType
                    rest.logCode = item.Codice_Lavoro
                    rest.logMode = 0
                    rest.logTime = item.Data
                    regList.Add(rest)
                Next
            End If
        End If
        ' Nothing is sent when no row qualified, for example when every ID exceeded
        ' Integer.MaxValue.
        If regList.Count > 0 Then
            APP.Services.SmartSync.ScriviRecord(regList, Nothing, True, Nothing)
        End If
        Cursor.Current = Cursors.Default
        ImportaReg.Enabled = True
        SelezionaReg.Enabled = True
    End Sub

    Private Sub SelezionaReg_Click(sender As Object, e As EventArgs) Handles SelezionaReg.Click
        DGV_DownReg.SelectAll()
    End Sub

    ''' <summary>
    ''' Builds one text column per public property of the given type, so public fields such as
    ''' No_BackUp and RecordType get no column. A property named ID_Utente yields column
    ''' ID_UtenteCol headed "ID Utente". Clearing first keeps columns from a previous record type
    ''' from piling up.
    ''' </summary>
    Public Sub FillColumns(ByVal ClassType As Type)
        DGV_DownReg.Columns.Clear()
        Dim defaultCell As DataGridViewCell = New DataGridViewTextBoxCell

        For Each pi As Reflection.PropertyInfo In ClassType.GetProperties
            Dim col As New DataGridViewTextBoxColumn With {
                    .CellTemplate = defaultCell,
                    .Name = $"{pi.Name}Col",
                    .HeaderText = pi.Name.Replace("_", " "),
                    .DataPropertyName = pi.Name
                }
            DGV_DownReg.Columns.Add(col)
        Next
    End Sub

    Private Sub UlApriFile_Click(sender As Object, e As EventArgs) Handles UlApriFile.Click

    End Sub

    ''' <summary>
    ''' Import is enabled only while at least one row is selected, in either import mode.
    ''' </summary>
    Private Sub DGV_DownReg_RowStateChanged(sender As Object, e As DataGridViewRowStateChangedEventArgs) Handles DGV_DownReg.RowStateChanged
        If DGV_DownReg.SelectedRows.Count > 0 Then
            ImportaReg.Enabled = True
        Else
            ImportaReg.Enabled = False
        End If
    End Sub

    Private Sub DGV_DownReg_DataSourceChanged(sender As Object, e As EventArgs) Handles DGV_DownReg.DataSourceChanged
        If DGV_DownReg.Rows.Count > 0 Then
            SelezionaReg.Enabled = True

            ' In selection mode a fresh load starts with everything selected, so importing right
            ' away takes all rows.
            If use_selected Then
                DGV_DownReg.SelectAll()
            End If
        Else
            SelezionaReg.Enabled = False
        End If
    End Sub

    Private Sub frmUdisk_AV_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Icon = frmMain.Icon
        ' The tabUtentiUL page is removed on every load, so it is never shown.
        tabUdisk.TabPages.Remove(tabUtentiUL)
    End Sub


    ''' <summary>
    ''' One 14-byte entry: a 5-byte big-endian user ID, a 4-byte big-endian second count from
    ''' 2000-01-01, a backup byte, a direction byte and a 3-byte big-endian work code.
    ''' </summary>
    Public Class kqFileRecord
        Property ID_Utente As Long
        Property Data As Date
        Public No_BackUp As Integer
        Property Azione As String
        Public RecordType As ts_directions
        Property Codice_Lavoro As Integer

        Public Sub New(ByVal Record As Byte())
            ID_Utente = BitConverter.ToInt64({Record(4), Record(3), Record(2), Record(1), Record(0), 0, 0, 0}, 0)
            ' Bytes 00 00 0E 10 reverse to 3600 seconds, giving 2000-01-01 01:00:00.
            Data = New Date(2000, 1, 1).AddSeconds(BitConverter.ToInt32({Record(8), Record(7), Record(6), Record(5)}, 0))
            No_BackUp = BitConverter.ToInt32({Record(9), 0, 0, 0}, 0)
            Dim direction As Integer = BitConverter.ToInt32({Record(10), 0, 0, 0}, 0)
            ' Direction codes 0x80 and 0 both map to entry, 0x81 and 1 to exit, and any other byte
            ' value from 2 up maps to door opening.
            If direction = &H80 Then '128
                RecordType = direzione_entrata
                Azione = "Entrata"
            ElseIf direction = &H81 Then '129
                RecordType = direzione_uscita
                Azione = "Uscita"
            ElseIf direction = 0 Then
                RecordType = direzione_entrata
                Azione = "Entrata"
            ElseIf direction = 1 Then
                RecordType = direzione_uscita
                Azione = "Uscita"
            ElseIf direction > 1 Then
                RecordType = direzione_apriporta
                Azione = "ApriPorta"
                RecordType = direzione_apriporta
            Else
                RecordType = direzione_apriporta
                Azione = "ApriPorta"
                RecordType = direzione_apriporta
            End If
            ' Bytes 11 to 13 form a 24-bit big-endian code; 00 01 F4 gives 500.
            Codice_Lavoro = BitConverter.ToInt32({Record(13), Record(12), Record(11), 0}, 0)
        End Sub
    End Class

    ''' <summary>
    ''' One 28-byte entry holding user data: ID, password, card number, a 10-byte ASCII name and
    ''' several single-byte or two-byte settings.
    ''' </summary>
    Public Class yg2FileRecord
        Property Id_Utente As Integer
        Property password As Integer
        Property CardNumber As Integer
        Property Name As String
        Property Department As Integer
        Property GroupNo As Integer
        Property AttendenceMode As Integer
        Property FpSituazion As Integer
        Property SpecialInfo As Integer

        Public Sub New(ByVal Record As Byte())
            Id_Utente = CInt(BitConverter.ToInt64({Record(4), Record(3), Record(2), Record(1), Record(0), 0, 0, 0}, 0))
            ' The sum reaches 765 only when all three bytes are 0xFF, which is read as no
            ' password.
            If CInt(Record(5)) + CInt(Record(6)) + CInt(Record(7)) = 765 Then
                password = 0
            Else
                ' Only the low nibble of byte 5 counts, so bytes 0x31 0x23 0x45 give 0x012345 =
                ' 74565.
                password = ((Record(5) And &HF) << 16) Or (CInt(Record(6)) << 8) Or (Record(7))
            End If
            ' Four bytes big-endian; 00 00 01 00 gives 256.
            CardNumber = ((CInt(Record(8)) << 24) Or (CInt(Record(9)) << 16) Or (CInt(Record(10)) << 8) Or (Record(11)))
            Name = ASCIIEncoding.ASCII.GetString(New Byte() {Record(12), Record(13), Record(14), Record(15), Record(16), Record(17), Record(18), Record(19), Record(20), Record(21)})
            Department = Record(22)
            GroupNo = Record(23)
            AttendenceMode = Record(24)
            FpSituazion = (CInt(Record(25)) << 8) Or (Record(26))
            ' Only the exact value 0xC0 sets the flag; any other byte gives 0.
            SpecialInfo = If(Record(27) = &HC0, 1, 0)
        End Sub
    End Class

    ''' <summary>
    ''' One 344-byte entry: a 5-byte big-endian user ID, a fingerprint number byte, then 338 data
    ''' bytes.
    ''' </summary>
    Public Class zwFileRecord
        Property IdUser As Long
        Property FingerPrintNo As Integer
        Property Data As Byte() = New Byte(337) {}

        Public Sub New(ByVal record As Byte())
            Dim i As Integer = 0, k As Integer = 0

            For i = 0 To record.Length - 1
                If i <= 4 Then
                    ' Each of the first five bytes is shifted into place big-endian, so byte 0
                    ' lands in bits 32 to 39 and byte 4 in bits 0 to 7.
                    IdUser = IdUser Or (Long.Parse(CStr(record(i))) << ((4 - i) * 8))
                ElseIf i = 5 Then
                    FingerPrintNo = record(i)
                ElseIf i > 5 Then
                    ' The data bytes are stored in reverse: record byte 6 goes to Data(337) and
                    ' record byte 343 to Data(0).
                    Data(Data.Length - 1 - k) = record(i)
                    k += 1
                End If
            Next
        End Sub
    End Class
End Class
