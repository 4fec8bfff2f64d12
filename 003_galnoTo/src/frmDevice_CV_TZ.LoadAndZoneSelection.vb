Imports tscore

Partial Public Class frmDevice_CV_TZ
    Inherits System.Windows.Forms.Form


    Private Sub frmTerm_TZ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setDebug.Visible = APP.Debug
        avviato = True 'serve a fare eseguire le istruzioni d O.V.C. soltanto dopo l'avvio della form.
        oldTZ = numericTZ.Value
        newTZ = numericTZ.Value
        AggiornaTab()

    End Sub


    Private Sub setDebug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles setDebug.Click
        If groupDebug.Visible = False Then
            Me.Width = 700
            groupDebug.Visible = True
        Else
            Me.Width = 310
            groupDebug.Visible = False
        End If

    End Sub


    Private Sub numericTZ_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericTZ.ValueChanged

        ' Setting numericTZ.Value on Cancel raises ValueChanged again; this flag swallows that one
        ' nested call so the prompt is not shown twice and newTZ stays as it is.
        If saltacontrolli = True Then
            saltacontrolli = False
            Exit Sub
        End If

        ' Value changes raised before Load has run are ignored, so no prompt or reload happens
        ' while the form is being built.
        If avviato = True Then

            ' An enabled Salva button is the only sign of unsaved edits; with none, the new zone
            ' loads without asking.
            If Salva.Enabled = True Then
                ' newTZ still holds the zone being edited, since it is updated only after this
                ' prompt.
                returnVal = MessageBox.Show("Salvare le modifiche a TimeZone n. " & newTZ, "", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                ' returnVal holds the DialogResult as a number: 6 is Yes, 7 is No, 2 is Cancel.
                Select Case returnVal
                    Case 6  'yes - prima di procedere salva
                        If Salvataggio() = False Then
                            returnVal = 2
                            saltacontrolli = True
                            numericTZ.Value = newTZ
                            Exit Sub
                        End If
                    Case 7  'no - prosegui le modifiche vengono annullate, e poi imposta l'enabled della Salva a false. La variabile TimeZone non cambia, quindi alla prossima selezione della stessa TimeZone verranno letti i valori dal file!
                        Salva.Enabled = False
                    Case 2  'cancel - torna a editare!
                        saltacontrolli = True
                        ' Puts the selector back on the zone being edited so its edits stay on
                        ' screen.
                        numericTZ.Value = newTZ
                        Exit Sub
                End Select
            End If

            ' Order matters: oldTZ must take the previous zone before newTZ reads the selector,
            ' and AggiornaTab runs only after both are set.
            oldTZ = newTZ
            newTZ = numericTZ.Value
            AggiornaTab()
        End If


    End Sub

End Class
