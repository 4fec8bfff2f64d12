' Asks for the company name and saves it as the name of department 1 in ts_Depts. It inserts the
' row when it is missing and updates it otherwise. The OK click trims and validates the text,
' reads the row, then writes. FormClosing blocks any close while ok is still enabled and clicks OK
' instead. Because ok is disabled only after a successful write, the dialog cannot be dismissed
' until a name has been saved.
Imports MySql.Data
Imports MySql.Data.MySqlClient

Public Class frmAzienda

    'variabili istanza
    Friend ragSociale As String = ""

    Private Sub frmAzienda_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'inizializzazione form
        If ragSociale = "" Then txAzienda.Text = "Azienda"

        txAzienda.Focus()
    End Sub

    Private Sub ok_Click(sender As Object, e As EventArgs) Handles ok.Click
        'toglie spazi dopo il testo
        txAzienda.Text = Trim(txAzienda.Text)

        'verifica digitazione ragione sociale
        Select Case txAzienda.Text
            ' Text made only of spaces is empty after the Trim above, so it lands here.
            Case ""
                MessageBox.Show("Digitare un nome la propria azienda!", "Campo vuoto", MessageBoxButtons.OK,
                   MessageBoxIcon.Exclamation)
            Case Else
                'aggiorna tabella ts_Depts
                Using con As MySqlConnection = New MySqlConnection(ToolKit.mysql.ConnectionString)

                    'recupera riga 1 nella tabella ts_Depts
                    Dim er As MySqlDataReader = ToolKit.mysql.Reader("SELECT deptName FROM ts_Depts WHERE idDept = 1", con)
                    ' If no reader comes back, nothing is written and the dialog stays open.
                    If Not IsNothing(er) Then

                        'creazione query in base alla presenza/assenza del dipartimento 1 in ts_Depts
                        Dim dataSql As String = ""
                        ' Whether row 1 exists decides between INSERT and UPDATE.
                        If Not er.HasRows Then
                            dataSql = "INSERT INTO ts_Depts (idDept, deptName, idUpDept) VALUES (1, @azienda, 0)"
                        Else
                            dataSql = "UPDATE ts_Depts SET deptName = @azienda WHERE idDept = 1"
                        End If

                        'esegue la query
                        If ToolKit.mysql.Execute(dataSql, txAzienda.Text) Then
                            ' Disabling ok marks success, and FormClosing checks it to let the
                            ' form close.
                            ok.Enabled = False
                            DialogResult = Windows.Forms.DialogResult.OK
                        End If
                    End If
                End Using
            End Select

    End Sub

    Private Sub frmAzienda_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If ok.Enabled Then
            ' The close is cancelled and OK is retried; if saving fails again, the form stays
            ' open.
            e.Cancel = True
            ok.PerformClick()
        End If
    End Sub


End Class
