Imports tscore

''' <summary>The options page (frmOptions) built by its designer body, on the tests' database.</summary>
<Collection("App")>
Public Class OptionsFormTests
    Public Sub New(app As AppFixture)
        ' the themes frmMain makes at start, and the company the program makes at its first start
        If mdlComune.il_main_black Is Nothing Then
            mdlComune.il_main_black = New ImageList With {.Tag = "black"}
            mdlComune.il_main_blue = New ImageList With {.Tag = "blue"}
        End If
        mdlComune.APP.Theme = mdlComune.il_main_blue
        ToolKit.mysql.Execute("INSERT IGNORE INTO ts_depts (idDept, deptName, idUpDept) VALUES (1, 'Azienda', 0)")
    End Sub

    <Fact>
    Public Sub Options_page_opens_every_tab_with_the_settings_and_module_keys_take_only_hex_digits()
        Using f As New galnoTo.frmOptions
            ' the panels stay disabled until Load has filled them, so filling them saves nothing
            Assert.False(AppFixture.Find(Of Panel)(f, "pTema").Enabled)
            f.Show()
            AppFixture.CallPrivate(f, "Disegna_Settings")
            Dim tabs = AppFixture.Find(Of TabControl)(f, "tabSettings")
            For Each p As TabPage In tabs.TabPages
                tabs.SelectedTab = p
                Application.DoEvents()
            Next
            Assert.True(AppFixture.Find(Of Panel)(f, "pTema").Enabled)
            Assert.True(AppFixture.Find(Of RadioButton)(f, "rTema_azzurro").Checked)

            Dim key = AppFixture.Find(Of TextBox)(f, "tMods_Key1"), attiva = AppFixture.Find(Of Button)(f, "Mods_attiva")
            Dim Typed = Function(c As Char)
                            Dim e As New KeyPressEventArgs(c)
                            AppFixture.Raise(key, "OnKeyPress", e)
                            Return Not e.Handled
                        End Function
            Assert.Equal({False, True, True}, {Typed("g"c), Typed("a"c), Typed("7"c)})
            Assert.False(attiva.Enabled)
            key.Text = "a7"
            AppFixture.Raise(key, "OnKeyUp", New KeyEventArgs(Keys.D7))
            Assert.True(attiva.Enabled)
        End Using
    End Sub
End Class
