' Declares part of the options form: the designer's component container, sync-status labels and
' buttons, a workcode combo box, and fields for the project manager, the selected list item and
' project, and a smart-sync options form.
Imports galnoTo.STUDIO_IO
Imports tscore
Imports toolkit
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents trial_start_sync As Button
    Friend WithEvents La_SyncPro_state_desc As Label
    Friend WithEvents La_SyncPro_state As Label
    Friend WithEvents bu_smartsync_options As Button

    ''' <summary>
    ''' Without WithEvents, Handles clauses cannot bind this combo box's events; handlers must be
    ''' attached with AddHandler.
    ''' </summary>
    Friend Cb_WorkcodeSelection As ComboBox

    Friend ProjectManager As TS_ProjectsManager


    Private SelItem As ListViewItem



    ''' <summary>
    ''' Indica il progetto attualmente selezionato all'interno dell'interfaccia delle opzioni.
    ''' </summary>
    Private SelectedProject As TS_Project


    Private f_ss_options As frmSmartSync_Options
End Class
