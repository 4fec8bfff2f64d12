<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAsyncBag
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lvLogs = New System.Windows.Forms.ListView()
        Me.chInizio = New System.Windows.Forms.ColumnHeader()
        Me.chDurata = New System.Windows.Forms.ColumnHeader()
        Me.chOperazione = New System.Windows.Forms.ColumnHeader()
        Me.chOrigine = New System.Windows.Forms.ColumnHeader()
        Me.chFase = New System.Windows.Forms.ColumnHeader()
        Me.labConteggio = New System.Windows.Forms.Label()
        Me.tmAggiorna = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lvLogs
        '
        Me.lvLogs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chInizio, Me.chDurata, Me.chOperazione, Me.chOrigine, Me.chFase})
        Me.lvLogs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvLogs.FullRowSelect = True
        Me.lvLogs.HideSelection = False
        Me.lvLogs.Location = New System.Drawing.Point(0, 22)
        Me.lvLogs.Name = "lvLogs"
        Me.lvLogs.ShowItemToolTips = True
        Me.lvLogs.Size = New System.Drawing.Size(640, 338)
        Me.lvLogs.TabIndex = 0
        Me.lvLogs.UseCompatibleStateImageBehavior = False
        Me.lvLogs.View = System.Windows.Forms.View.Details
        '
        'chInizio
        '
        Me.chInizio.Text = "Inizio"
        Me.chInizio.Width = 70
        '
        'chDurata
        '
        Me.chDurata.Text = "Durata"
        Me.chDurata.Width = 60
        '
        'chOperazione
        '
        Me.chOperazione.Text = "Operazione"
        Me.chOperazione.Width = 200
        '
        'chOrigine
        '
        Me.chOrigine.Text = "Origine"
        Me.chOrigine.Width = 150
        '
        'chFase
        '
        Me.chFase.Text = "Fase"
        Me.chFase.Width = 140
        '
        'labConteggio
        '
        Me.labConteggio.Dock = System.Windows.Forms.DockStyle.Top
        Me.labConteggio.Location = New System.Drawing.Point(0, 0)
        Me.labConteggio.Name = "labConteggio"
        Me.labConteggio.Size = New System.Drawing.Size(640, 22)
        Me.labConteggio.TabIndex = 1
        Me.labConteggio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmAggiorna
        '
        Me.tmAggiorna.Interval = 1000
        '
        'frmAsyncBag
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 360)
        Me.Controls.Add(Me.lvLogs)
        Me.Controls.Add(Me.labConteggio)
        Me.Name = "frmAsyncBag"
        Me.Text = "Operazioni asincrone"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lvLogs As ListView
    Friend WithEvents chInizio As ColumnHeader
    Friend WithEvents chDurata As ColumnHeader
    Friend WithEvents chOperazione As ColumnHeader
    Friend WithEvents chOrigine As ColumnHeader
    Friend WithEvents chFase As ColumnHeader
    Friend WithEvents labConteggio As Label
    Friend WithEvents tmAggiorna As System.Windows.Forms.Timer
End Class
