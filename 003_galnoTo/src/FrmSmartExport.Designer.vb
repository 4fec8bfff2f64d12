<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmSmartExport
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Bu_Delete As System.Windows.Forms.Button
    Friend WithEvents Pa_FirstLoopSelection As System.Windows.Forms.Panel
    Friend WithEvents Lb_SchemaName As System.Windows.Forms.Label
    Friend WithEvents Tv_SEObjectView As System.Windows.Forms.TreeView
    Friend WithEvents Pa_ObjectSelection As System.Windows.Forms.Panel
    Friend WithEvents Tc_ObjectSelection As System.Windows.Forms.TabControl
    Friend WithEvents Pa_TreeViewObjectMain As System.Windows.Forms.Panel
    Friend WithEvents Pa_TreeViewObjectSide As System.Windows.Forms.Panel
    Friend WithEvents Bu_TreeViewDown As System.Windows.Forms.Button
    Friend WithEvents Bu_TreeViewUp As System.Windows.Forms.Button
    Friend WithEvents Pa_RuleSelection As System.Windows.Forms.Panel
    Friend WithEvents Tc_Main As System.Windows.Forms.TabControl
    Friend WithEvents Tp_Schema As System.Windows.Forms.TabPage
    Friend WithEvents Tp_Selection As System.Windows.Forms.TabPage
    Friend WithEvents Tv_UserSelection As System.Windows.Forms.TreeView
    Friend WithEvents Lb_Encoding As System.Windows.Forms.Label
    Friend WithEvents Bu_Apply As System.Windows.Forms.Button
    Friend WithEvents Flp_DateSlection As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Pa_DateSelectionMonth As System.Windows.Forms.Panel
    Friend WithEvents Bu_DateBack As System.Windows.Forms.Button
    Friend WithEvents Bu_DateNext As System.Windows.Forms.Button
    Friend WithEvents Lb_DateSelection As System.Windows.Forms.Label
    Friend WithEvents Pa_PeriodSelectionPeriod As System.Windows.Forms.Panel
    Friend WithEvents Lb_DateTo As System.Windows.Forms.Label
    Friend WithEvents Lb_DateFrom As System.Windows.Forms.Label
    Friend WithEvents Dtp_DateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dtp_DateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Lb_UserSelect As System.Windows.Forms.Label
    Friend WithEvents Cb_Encoding As System.Windows.Forms.ComboBox
    Friend WithEvents pa_container As System.Windows.Forms.Panel
    Friend WithEvents Tc_FileProperties As System.Windows.Forms.TabControl
    Friend WithEvents Tp_FileDestination As System.Windows.Forms.TabPage
    Friend WithEvents Pa_IfFileExists As System.Windows.Forms.Panel
    Friend WithEvents Tp_FileProperties As System.Windows.Forms.TabPage
    Friend WithEvents tp_community As System.Windows.Forms.TabPage
    Friend WithEvents la_file_folder As System.Windows.Forms.Label
    Friend WithEvents Bu_FileLocation As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Rb_FileDontWrite As System.Windows.Forms.RadioButton
    Friend WithEvents Chb_AddNewLine As System.Windows.Forms.CheckBox
    Friend WithEvents Rb_FileIncrement As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Tb_FileName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pa_selected_tp_info As System.Windows.Forms.Panel
    Friend WithEvents la_sel_tp_name As System.Windows.Forms.Label
    Friend WithEvents Bu_DefaultSchema As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lw_templates As System.Windows.Forms.ListView
    Friend WithEvents Bu_DeleteSchema As System.Windows.Forms.Button
    Friend WithEvents tb_schema_name As System.Windows.Forms.TextBox
    Friend WithEvents bu_schema_save As System.Windows.Forms.Button
    Friend WithEvents tipSmartExport As System.Windows.Forms.ToolTip
    Friend WithEvents bu_se_help As System.Windows.Forms.Button
    Friend WithEvents Rb_FileOverWrite As System.Windows.Forms.RadioButton
    Friend WithEvents Chb_RenameFile As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Bu_ImportSchema As System.Windows.Forms.Button
    Friend WithEvents Bu_CopySchema As System.Windows.Forms.Button
    Friend WithEvents Bu_ExportSchema As System.Windows.Forms.Button
    Friend WithEvents tp_schedule As System.Windows.Forms.TabPage
    Friend WithEvents bu_schedule_new As System.Windows.Forms.Button
    Friend WithEvents pa_schedule_combi As System.Windows.Forms.Panel
    Friend WithEvents bu_schedule_undo As System.Windows.Forms.Button
    Friend WithEvents bu_schedule_save As System.Windows.Forms.Button
    Friend WithEvents cb_schedule_when As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cb_schedule_schema As System.Windows.Forms.ComboBox
    Friend WithEvents cb_schedule_period As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cb_schedule_dept As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lv_schedule As System.Windows.Forms.ListView
    Friend WithEvents bu_schedule_logs As System.Windows.Forms.Button
    Friend WithEvents pSEPro_trial As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents pSEPro_off As System.Windows.Forms.Panel
    Friend WithEvents linkSEPro As System.Windows.Forms.LinkLabel
    Friend WithEvents Label16 As Label
    Friend WithEvents Bu_SchemaLibrary As Button
    Friend WithEvents chb_schedule_enabled As CheckBox
    Friend WithEvents bu_schedule_del As Button
    Friend WithEvents rb_schedule_when_specify As RadioButton
    Friend WithEvents rb_schedule_when_asap As RadioButton
    Friend WithEvents tb_schedule_name As TextBox
    Friend WithEvents flp_schedule_when As FlowLayoutPanel
    Friend WithEvents chb_schedule_state As CheckBox
    Friend WithEvents pa_schedule_lastlog As Panel
    Friend WithEvents la_schedule_lastlog As Label
    Friend WithEvents la_schedule_lastlog_title As Label
    Friend WithEvents la_schedule_title As Label
    Friend WithEvents pa_schedule_when_date As Panel
    Friend WithEvents dtp_schedule_when_date As DateTimePicker
    Friend WithEvents Label11 As Label
    Friend WithEvents pa_schedule_when_day_num As Panel
    Friend WithEvents nud_schedule_when_day_num As NumericUpDown
    Friend WithEvents Label12 As Label
    Friend WithEvents pa_schedule_when_time As Panel
    Friend WithEvents dtp_schedule_when_time As DateTimePicker
    Friend WithEvents la_schedule_when_time As Label
    Friend WithEvents pa_schedule_when_dayofweek As Panel
    Friend WithEvents cb_schedule_when_dayofweek As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents SplitContainer1 As SplitContainer
End Class
