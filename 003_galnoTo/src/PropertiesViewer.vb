' Builds a three-column grid inside the viewer, with columns for name, setting and validity. It
' has a header row, one row per rule and, when any exist, one shared row for object properties.
' Rules and ObjectProperties must be filled before Start, because Start sizes the grid from their
' counts and then calls Sec to fill the rows. Each rule value and each object property supplies
' its own editing controls, which Sec stacks in a panel in the middle column. Any change to those
' values raises EnableSave, and the right column holds a checkbox bound to each rule's Valid
' property.
Imports ToolKit.extensions
Imports tscore
Imports tscore.mdlComune

Public Class PropertiesViewer
    ''' <summary>
    ''' Raised with empty arguments whenever a PropertyChanged event fires on any rule value or
    ''' object property wired up in Sec.
    ''' </summary>
    Event EnableSave(sender As Object, EventArgs As EventArgs)

    ''' <summary>
    ''' Read by Start and Sec, which give each entry its own grid row in list order.
    ''' </summary>
    Public Rules As New List(Of SE_Rule)
    ''' <summary>
    ''' All entries share a single grid row, and an empty list leaves that row out entirely.
    ''' </summary>
    Public ObjectProperties As New List(Of TS_ControlBinding)

    ''' <summary>
    ''' Replaced by a new grid on every call to Start.
    ''' </summary>
    Friend WithEvents Main_TbLayOut As TableLayoutPanel


    ''' <summary>
    ''' Creates the grid and its header row, sizes the rows, adds the grid to the viewer's own
    ''' controls and then fills it through Sec, so it must run after both lists are filled.
    ''' </summary>
    Public Sub Start()
        Main_TbLayOut = New TableLayoutPanel
        Main_TbLayOut.AutoScroll = True
        Main_TbLayOut.CellBorderStyle = TableLayoutPanelCellBorderStyle.Single
        Main_TbLayOut.ColumnCount = 3

        Main_TbLayOut.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 25))
        Main_TbLayOut.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
        Main_TbLayOut.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 25))


        Dim LabelL As Label

        LabelL = New Label
        LabelL.Text = "Nome"
        LabelL.Font = New Font("arial", 9, GraphicsUnit.Point)
        LabelL.TextAlign = ContentAlignment.MiddleCenter


        ' Each header label takes its cell's current width and height, read right after placing
        ' it; the size is fixed then and does not follow later resizing of the grid.
        Main_TbLayOut.Controls.Add(LabelL, 0, 0)
        LabelL.Location = New Point(0, 0)
        Dim P = Main_TbLayOut.GetCellPosition(LabelL)
        LabelL.Size = New Size(Main_TbLayOut.GetColumnWidths(P.Column), Main_TbLayOut.GetRowHeights(P.Row))

        ' With no anchor, the grid keeps the label centred in its cell.
        LabelL.Anchor = AnchorStyles.None

        LabelL = New Label
        LabelL.Text = "Impostazione"
        LabelL.Font = New Font("arial", 9, GraphicsUnit.Point)
        LabelL.TextAlign = ContentAlignment.MiddleCenter

        Main_TbLayOut.Controls.Add(LabelL, 1, 0)
        LabelL.Location = New Point(0, 0)

        P = Main_TbLayOut.GetCellPosition(LabelL)
        LabelL.Size = New Size(Main_TbLayOut.GetColumnWidths(P.Column), Main_TbLayOut.GetRowHeights(P.Row))

        LabelL.Anchor = AnchorStyles.None

        LabelL = New Label
        LabelL.Text = "Validità"
        LabelL.Font = New Font("arial", 9, GraphicsUnit.Point)
        LabelL.TextAlign = ContentAlignment.MiddleCenter

        Main_TbLayOut.Controls.Add(LabelL, 2, 0)
        LabelL.Location = New Point(0, 0)

        P = Main_TbLayOut.GetCellPosition(LabelL)
        LabelL.Size = New Size(Main_TbLayOut.GetColumnWidths(P.Column), Main_TbLayOut.GetRowHeights(P.Row))

        LabelL.Anchor = AnchorStyles.None


        LabelL = Nothing


        Main_TbLayOut.Dock = DockStyle.Fill
        Main_TbLayOut.Location = New System.Drawing.Point(0, 0)
        Main_TbLayOut.Name = "Main_TbLayOut"
        ' Header row plus one per rule plus one shared row for object properties when any exist.
        ' For example, 3 rules and 2 properties give 5 rows.
        Main_TbLayOut.RowCount = Rules.Count + If(ObjectProperties.Count > 0, 1, 0) + 1
        Main_TbLayOut.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))

        ' Row 0 stays at 30 pixels and every later row gets 80, so a RowCount of 5 gives 30 + 4 ×
        ' 80 = 350 pixels.
        For i = 2 To Main_TbLayOut.RowCount
            Main_TbLayOut.RowStyles.Add(New RowStyle(SizeType.Absolute, 80))
        Next


        Main_TbLayOut.Size = New System.Drawing.Size(1000, 476) ' Dimensione iniziale, espanderà in base a cosa viene inserito
        Main_TbLayOut.TabIndex = 0
        Main_TbLayOut.ResumeLayout(False)
        Main_TbLayOut.PerformLayout()
        Me.Controls.Add(Main_TbLayOut)
        Main_TbLayOut.Dock = DockStyle.Fill ' Metto dock dopo perchè durante la creazione non si riscontrassero problemi di special position

        Dim DimY = Main_TbLayOut.RowCount

        ' The height is 30 for the header plus 50 for each further row, so 5 rows give 4 × 50 + 30
        ' = 230.
        Main_TbLayOut.Size = New Size(Main_TbLayOut.Size.Width, (DimY - 1) * 50 + 30)

        Me.Sec()
    End Sub

    Sub Sec()
        ' Current grid row, which starts at 1 because row 0 holds the headers and advances once
        ' per filled row.
        Dim PSize As Integer = 1
        For Each SE_R As SE_Rule In Rules
            Dim LabelL As New Label
            LabelL.Font = New Font("arial", 9, GraphicsUnit.Point)
            LabelL.Dock = DockStyle.None

            LabelL.TextAlign = ContentAlignment.MiddleCenter
            LabelL.Text = SE_R.Name

            Main_TbLayOut.Controls.Add(LabelL, 0, PSize)

            LabelL.Location = New Point(0, 0)
            Dim P = Main_TbLayOut.GetCellPosition(LabelL)
            LabelL.Size = New Size(Main_TbLayOut.GetColumnWidths(P.Column), Main_TbLayOut.GetRowHeights(P.Row))

            LabelL.Anchor = AnchorStyles.None

            ' One-based position of each value within the rule, passed to GenarateControl.
            Dim PanelINTERNO As Integer = 1
            Dim PList As New List(Of Control)
            For Each SE_VRID In SE_R.ValueList
                PList.AddRange(SE_VRID.GenarateControl(PanelINTERNO, Me.Font))
                ' Handlers are added here and never removed, so each further run of Sec adds
                ' another one for the same value.
                AddHandler SE_VRID.PropertyChanged, Sub() RaiseEvent EnableSave(Me, New EventArgs)
                PanelINTERNO += 1
            Next

            Dim PanelOperator = New Panel
            PanelOperator.Controls.AddRange(PList.ToArray)
            PanelOperator.Anchor = AnchorStyles.Left + AnchorStyles.Right

            PanelOperator.Location = New Point(0, 0)
            PanelOperator.Margin = New Padding(0, 0, 0, 0)
            ' The size comes from the row's label cell in column 0, read before the panel is
            ' placed in column 1.
            P = Main_TbLayOut.GetCellPosition(LabelL)
            PanelOperator.Size = New Size(Main_TbLayOut.GetColumnWidths(P.Column), Main_TbLayOut.GetRowHeights(P.Row))

            Main_TbLayOut.Controls.Add(PanelOperator, 1, PSize)

            Dim x As Integer = 0

            ' Right edge for the stacked controls, at eleven twelfths of the panel width; a
            ' 240-pixel panel gives 240 / 12 × 11 = 220.
            Dim ContainerW As Integer = PanelOperator.Width / 12 * 11
            ' Stacks the controls top-down with a 2-pixel gap before each, right-aligned at
            ' ContainerW, so that afterwards x is the height used. Heights of 20 and 22 give tops
            ' of 2 and 24 and an x of 46.
            For Each ControlItem As Control In PanelOperator.Controls

                x += 2
                ControlItem.Location = New Point(ContainerW - (ControlItem.Width), (x))
                x += (ControlItem.Height)

            Next
            ' Height left below the stack, which is 34 for an 80-pixel panel with x = 46.
            Dim SpaceForObjBox As Integer = PanelOperator.Height - x

            If SpaceForObjBox > 0 Then
                ' Several controls all move down by the same share of the free space, 34 / 2 = 17
                ' in the example. A single control is centred instead, and a panel with no
                ' controls is left as it is.
                If PanelOperator.Controls.Count > 1 Then
                    For Each CtReb As Control In PanelOperator.Controls
                        CtReb.Location = New Point(CtReb.Location.X, CtReb.Location.Y + (SpaceForObjBox / (PanelOperator.Controls.Count)).ToInt)
                        CtReb.Anchor = AnchorStyles.Right
                    Next
                ElseIf PanelOperator.Controls.Count = 1 Then
                    Dim CtReb As Control = PanelOperator.Controls(0)
                    CtReb.Location = New Point(CtReb.Location.X, (PanelOperator.Height / 2) - (CtReb.Height / 2))
                    CtReb.Anchor = AnchorStyles.Right
                End If
            End If

            ' Validity column for this rule.
            Dim CheckBox_ = New CheckBox
            CheckBox_.Dock = DockStyle.None
            CheckBox_.TextAlign = ContentAlignment.MiddleCenter
            CheckBox_.Text = ""

            Main_TbLayOut.Controls.Add(CheckBox_, 2, PSize)

            ' Autosizing is turned on before the position is computed, so the centring below uses
            ' the box's own size.
            CheckBox_.AutoSize = True

            ' Two-way binding: the box shows the rule's Valid value and writes a user change back
            ' to it.
            CheckBox_.DataBindings.Add(New Binding("Checked", SE_R, "Valid"))
            P = Main_TbLayOut.GetCellPosition(CheckBox_)
            Dim MySize As New System.Drawing.Size(Main_TbLayOut.GetColumnWidths(P.Column), Main_TbLayOut.GetRowHeights(P.Row))
            ' Centres the box in its cell by hand; a 240 × 80 cell and a 16 × 14 box give a
            ' location of (112, 33).
            CheckBox_.Location = New Point((MySize.Width / 2) - (CheckBox_.Width / 2), (MySize.Height / 2) - (CheckBox_.Height / 2))
            CheckBox_.Anchor = AnchorStyles.None


            PSize += 1
        Next
        ' Fills the extra row that Start reserves only when the list is non-empty, repeating the
        ' rule-row steps with a fixed label.
        If ObjectProperties.Count > 0 Then
            Dim LabelL As New Label
            LabelL.Font = New Font("arial", 9, GraphicsUnit.Point)
            LabelL.Dock = DockStyle.None

            LabelL.TextAlign = ContentAlignment.MiddleCenter
            LabelL.Text = "Proprieta Oggetto"

            Main_TbLayOut.Controls.Add(LabelL, 0, PSize)

            LabelL.Location = New Point(0, 0)
            Dim P = Main_TbLayOut.GetCellPosition(LabelL)
            LabelL.Size = New Size(Main_TbLayOut.GetColumnWidths(P.Column), Main_TbLayOut.GetRowHeights(P.Row))

            LabelL.Anchor = AnchorStyles.None

            Dim PanelINTERNO As Integer = 1
            Dim PList As New List(Of Control)
            ' Positions restart at 1 for the object properties.
            For Each SE_VRID In Me.ObjectProperties
                PList.AddRange(SE_VRID.GenarateControl(PanelINTERNO, Me.Font))
                AddHandler SE_VRID.PropertyChanged, Sub() RaiseEvent EnableSave(Me, New EventArgs)
                PanelINTERNO += 1
            Next

            Dim _PanelObject_ = New Panel
            _PanelObject_.Controls.AddRange(PList.ToArray)
            _PanelObject_.Anchor = AnchorStyles.Left + AnchorStyles.Right

            _PanelObject_.Location = New Point(0, 0)
            _PanelObject_.Margin = New Padding(0, 0, 0, 0)
            P = Main_TbLayOut.GetCellPosition(LabelL)
            _PanelObject_.Size = New Size(Main_TbLayOut.GetColumnWidths(P.Column), Main_TbLayOut.GetRowHeights(P.Row))


            Main_TbLayOut.Controls.Add(_PanelObject_, 1, PSize)


            Dim x As Integer = 0

            Dim ContainerW As Integer = _PanelObject_.Width / 12 * 11
            For Each ControlItem As Control In _PanelObject_.Controls

                x += 2
                ControlItem.Location = New Point(ContainerW - (ControlItem.Width), (x))
                x += (ControlItem.Height)

            Next
            ' Same vertical spreading of free space as for the rule rows.
            Dim SpaceForObjBox As Integer = _PanelObject_.Height - x

            If SpaceForObjBox > 0 Then
                If _PanelObject_.Controls.Count > 1 Then
                    For Each CtReb As Control In _PanelObject_.Controls
                        CtReb.Location = New Point(CtReb.Location.X, CtReb.Location.Y + (SpaceForObjBox / (_PanelObject_.Controls.Count)).ToInt)
                        CtReb.Anchor = AnchorStyles.Right
                    Next
                Else
                    Dim CtReb As Control = _PanelObject_.Controls(0)
                    CtReb.Location = New Point(CtReb.Location.X, (_PanelObject_.Height / 2) - (CtReb.Height / 2))
                    CtReb.Anchor = AnchorStyles.Right
                End If

            End If

            ' Keeps PSize pointing past the last filled row.
            PSize += 1

        End If

    End Sub

End Class
