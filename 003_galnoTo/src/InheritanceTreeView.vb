' Owner-drawn TreeView that shows a department and user hierarchy with check marks, plus shared
' builders that turn department and project objects into TreeNode trees. Each node is painted
' first into one off-screen BufferedGraphics buffer. OnHandleCreated allocates that buffer and
' OnResize reallocates it, so the handle must exist before any drawing. OnDrawNode then copies the
' whole buffer to the screen. Check state comes from the authorized and excluded id lists of a
' TS_Project or an AreaTreeObject, and a CheckAllChildren flag carries it down the tree: a
' department may set or clear the flag for its descendants. The InheritanceNode stored in each Tag
' decides which check glyph the painter draws.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Management
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports tscore
Imports CModule
Imports ToolKit

Public Class InheritanceTreeView
    Inherits TreeView

    ''' <summary>
    ''' Shared buffering context from BufferedGraphicsManager.Current; OnResize reads it, so
    ''' OnHandleCreated must have set it first.
    ''' </summary>
    Private context As BufferedGraphicsContext
    ''' <summary>
    ''' Off-screen surface for the whole client area. Every node paint writes here, and it is
    ''' rendered to the screen in one step.
    ''' </summary>
    Private grafx As BufferedGraphics

    Public Delegate Sub IsReadOnlyChangedEventHandler(sender As Object, e As EventArgs)
    Public Event IsReadOnlyChanged As IsReadOnlyChangedEventHandler

    Protected Overrides Sub WndProc(ByRef m As Message)

        ' While DisableClick is set, these two window messages are dropped before the base
        ' TreeView can process them; all other messages pass through.
        If (m.Msg = &H201 Or m.Msg = &H204) AndAlso DisableClick Then Return

        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Reallocates the buffer to the new client size and clears it to the back color. The work is
    ''' skipped while the handle is missing or the control is hidden, which is why OnVisibleChanged
    ''' calls this again once the control becomes visible.
    ''' </summary>
    Protected Overrides Sub OnResize(e As EventArgs)
        If Me.IsHandleCreated AndAlso Me.Visible Then
            MyBase.OnResize(e)

            If Not DesignMode Then
                ' The maximum buffer is one pixel larger than the control in each direction, and
                ' the full-buffer fills below use this size.
                context.MaximumBuffer = New Size(Me.Width + 1, Me.Height + 1)
                If grafx IsNot Nothing Then
                    grafx.Dispose()
                    grafx = Nothing
                End If

                Using TargetGraphics As Graphics = Me.CreateGraphics()
                    grafx = context.Allocate(TargetGraphics, New Rectangle(0, 0, Me.Width, Me.Height))
                End Using

                ' The background brush is rebuilt from the current BackColor here, so a color
                ' change made while hidden takes effect at the next resize.
                If SolidBrushBackColor IsNot Nothing Then SolidBrushBackColor.Dispose()
                SolidBrushBackColor = New SolidBrush(MyBase.BackColor)
                grafx.Graphics.FillRectangle(SolidBrushBackColor, New Rectangle(0, 0, context.MaximumBuffer.Width, context.MaximumBuffer.Height))

            End If

        End If
    End Sub

    Public Overrides Property BackColor As Color
        Get
            Return MyBase.BackColor
        End Get
        Set
            ' Replaces the brush that DrawNodeToBuffer and OnDrawNode use to clear rows, so the
            ' next paint uses the new color.
            SolidBrushBackColor = New SolidBrush(Value)
            MyBase.BackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Outside design mode, sends a message to the native control, then creates the first buffer at
    ''' the current size and fills it with the background brush built in the constructor.
    ''' </summary>
    Protected Overrides Sub OnHandleCreated(e As EventArgs)

        If Not DesignMode Then
            SendMessage(Me.Handle, &H112C, 4, CStr(4))
            MyBase.OnHandleCreated(e)

            context = BufferedGraphicsManager.Current
            context.MaximumBuffer = New Size(Me.Width + 1, Me.Height + 1)
            If grafx IsNot Nothing Then grafx.Dispose()
            Using TargetGraphics As Graphics = Me.CreateGraphics()
                grafx = context.Allocate(TargetGraphics, New Rectangle(0, 0, Me.Width, Me.Height))
            End Using
            grafx.Graphics.FillRectangle(SolidBrushBackColor, New Rectangle(0, 0, context.MaximumBuffer.Width, context.MaximumBuffer.Height))
        End If

    End Sub

    ''' <summary>
    ''' Read-only mode shows the No cursor and clears the selection. OnBeforeSelect and
    ''' OnBeforeCheck then cancel every further attempt.
    ''' </summary>
    Protected Overridable Sub OnIsReadOnlyChanged(e As EventArgs)
        If Not IsReadOnly Then
            Me.Cursor = Cursors.Default
        Else
            Me.Cursor = Cursors.No
            Me.SelectedNode = Nothing
        End If
    End Sub

    Private _isReadOnly As Boolean = False

    Private _DisableClick As Boolean = False

    Public Property DisableClick As Boolean
        Get
            Return _DisableClick
        End Get
        Set(value As Boolean)
            _DisableClick = value
        End Set
    End Property

    ''' <summary>
    ''' The setter runs OnIsReadOnlyChanged and raises IsReadOnlyChanged on every assignment, even
    ''' when the value does not change.
    ''' </summary>
    Public Property IsReadOnly As Boolean
        Get
            Return _isReadOnly
        End Get
        Set(ByVal value As Boolean)
            _isReadOnly = value
            OnIsReadOnlyChanged(New EventArgs())
            RaiseEvent IsReadOnlyChanged(Me, New EventArgs())
        End Set
    End Property

    Protected Overrides Sub OnBeforeSelect(e As TreeViewCancelEventArgs)
        MyBase.OnBeforeSelect(e)

        If Not IsReadOnly Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub

    Private DrawingSuspended As Boolean = False

    ''' <summary>
    ''' Sets DrawingSuspended, which makes OnDrawNode and DrawNodeToBuffer return before drawing any
    ''' node content. EndUpdate clears the flag and invalidates the control so the whole tree
    ''' repaints.
    ''' </summary>
    Public Sub BeginUpdate()
        ToolKit.extensions.SuspendDrawing(Me)
        DrawingSuspended = True
    End Sub

    Public Sub EndUpdate()
        ToolKit.extensions.ResumeDrawing(Me)
        DrawingSuspended = False
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnBeforeCheck(e As TreeViewCancelEventArgs)
        MyBase.OnBeforeCheck(e)
        If Not IsReadOnly Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub

    Private ColGradiantEnd As Color = Color.FromArgb(214, 227, 227, 227)
    Private ColorCollapseBoxCross As Color = Color.DarkBlue

    ''' <summary>
    ''' Pens, fonts and brushes are created once per control and reused on every node paint.
    ''' </summary>
    Private PenGray As Pen = New Pen(Color.Gray)
    Private PenLightGray As Pen = New Pen(Color.LightGray)
    Private CollapseBoxPenCross As Pen = New Pen(ColorCollapseBoxCross)
    Private DottedPenGray As Pen = New Pen(Color.Gray)

    Private CheckFont As Font = New Font("Wingdings", 10)
    Private ExclCheckFont As Font = New Font("Wingdings 2", 10)
    Private BoldCheckFont As Font = New Font(CheckFont, FontStyle.Bold)
    ''' <summary>
    ''' Size of the tick glyph in CheckFont, measured lazily on the first paint and used to center
    ''' every check glyph inside the checkbox.
    ''' </summary>
    Private TickSize As SizeF

    Private SolidBrushBackColor As SolidBrush
    Private SolidBrushFrontColor As SolidBrush

    Private Const CollapseBoxLeftPadding As Integer = 7
    ''' <summary>
    ''' Horizontal distance per tree level. It is also the length of each horizontal connector line,
    ''' so a parent's connector end lines up with its children's vertical lines.
    ''' </summary>
    Private Const LevelIndent As Integer = 19 'extra indentation for subnodes
    Private Const CollapseBoxSize As Integer = 8
    Private Const CheckBoxSize As Integer = 12
    Private Const CollapseBoxCrossSize As Integer = 4
    ''' <summary>
    ''' Inset, in pixels, of the cross arms from the edges of the collapse box.
    ''' </summary>
    Private Const Half As Integer = 2
    Private Const ProjUserDeptImageSize As Integer = 16

    Private CheckBoxLeftPadding As Integer
    ''' <summary>
    ''' These geometry fields are overwritten on each DrawNodeToBuffer call and carry no meaning
    ''' between calls.
    ''' </summary>
    Private StartPoint As Point
    Private CheckBoxRect As Rectangle

    Private ColapseBoxRect As Rectangle

    Private SolidBrushGray As SolidBrush
    Private DotLineLeftStart, DotLineLeftEnd, DotLineUP, IntermidateLineEnd, IntermidateLineStart, DotLineDown As Point
    Public Sub New()
        MyBase.New()
        ' OwnerDrawAll makes the base control call OnDrawNode for every node and draw nothing
        ' itself.
        DrawMode = TreeViewDrawMode.OwnerDrawAll
        SolidBrushBackColor = New SolidBrush(Me.BackColor)
        DottedPenGray.DashStyle = DashStyle.Dot
        ColapseBoxRect = New Rectangle(0, 0, CollapseBoxSize, CollapseBoxSize)
        CheckBoxRect = New Rectangle(0, 0, CheckBoxSize, CheckBoxSize)

        CollapseBoxbrushFill = New System.Drawing.Drawing2D.LinearGradientBrush(ColapseBoxRect, Color.White, Color.FromArgb(214, 227, 227, 227), System.Drawing.Drawing2D.LinearGradientMode.Vertical)
    End Sub

    Private CollapseBoxbrushFill As System.Drawing.Drawing2D.LinearGradientBrush

    ''' <summary>
    ''' Draws one node row into the off-screen buffer. The layout runs left to right from StartPoint
    ''' = row X + 19 × level. Example: a level-2 node in a 20-pixel row at Y=40 with X=0 gives
    ''' StartPoint (38,40), a collapse box at (45,46), a connector from (49,50) to (68,50), a
    ''' checkbox at (62,44), an image at X=79 and text at X=100. Any exception is discarded, and the
    ''' row keeps whatever was drawn before it.
    ''' </summary>
    Protected Sub DrawNodeToBuffer(e As DrawTreeNodeEventArgs)

        Try

            ' The row is cleared even when drawing is suspended, so stale pixels do not survive
            ' under a suspended update.
            grafx.Graphics.FillRectangle(SolidBrushBackColor, e.Bounds)

            If DrawingSuspended Then Return

            If e.Node.IsVisible And Not e.Node.IsEditing Then

                If TickSize.IsEmpty Then
                    TickSize = grafx.Graphics.MeasureString("✓", CheckFont)
                End If

                StartPoint = New Point(e.Bounds.Location.X + LevelIndent * e.Node.Level, e.Bounds.Location.Y)

                If Not Me.Enabled Then grafx.Graphics.FillRectangle(Brushes.LightGray, e.Node.Bounds)

                CheckBoxLeftPadding = 0

                ColapseBoxRect.X = StartPoint.X + CollapseBoxLeftPadding
                ' Centers the 8-pixel box vertically in the row; a 20-pixel row puts it 6 pixels
                ' below the row top.
                ColapseBoxRect.Y = StartPoint.Y + e.Node.Bounds.Height / 2 - CollapseBoxSize / 2

                DotLineLeftStart = New Point(ColapseBoxRect.X + ColapseBoxRect.Width / 2, StartPoint.Y + e.Node.Bounds.Height - e.Node.Bounds.Height / 2)
                DotLineLeftEnd = New Point(DotLineLeftStart.X + LevelIndent, DotLineLeftStart.Y)
                CheckBoxLeftPadding = ColapseBoxRect.Width + 7
                grafx.Graphics.DrawLine(DottedPenGray, DotLineLeftStart, DotLineLeftEnd)
                ' Only child nodes get a line up to the row top; root rows start their connector
                ' at the center.
                If Not e.Node.Parent Is Nothing Then
                    DotLineUP = New Point(DotLineLeftStart.X, e.Node.Bounds.Location.Y)
                    grafx.Graphics.DrawLine(DottedPenGray, DotLineLeftStart, DotLineUP)
                    Dim tn As TreeNode = e.Node
                    Dim ng As Integer = 1
                    ' Walks up through the ancestors. For each level ng where the parent of the
                    ' current node has a later sibling, a vertical line is drawn through this row
                    ' at 19 × ng pixels left of the node's connector, which continues the
                    ' ancestor's branch past this row.
                    While tn.Level <> 0
                        If tn.Level < 1 Then Exit While
                        If Not tn.Parent.NextNode Is Nothing Then
                            IntermidateLineEnd = New Point(DotLineLeftStart.X - LevelIndent * ng, e.Node.Bounds.Location.Y + e.Node.Bounds.Height)
                            IntermidateLineStart = New Point(DotLineLeftStart.X - LevelIndent * ng, e.Node.Bounds.Location.Y)
                            grafx.Graphics.DrawLine(DottedPenGray, IntermidateLineStart, IntermidateLineEnd)
                        End If

                        ng = ng + 1

                        tn = tn.Parent
                    End While
                End If

                Try
                    ' A line to the row bottom is drawn only when a later sibling exists, so the
                    ' last child ends its branch at the center.
                    If Not IsNothing(e.Node.NextNode) Then
                        DotLineDown = New Point(DotLineLeftStart.X, e.Node.Bounds.Location.Y + e.Node.Bounds.Height)
                        grafx.Graphics.DrawLine(DottedPenGray, DotLineLeftStart, DotLineDown)
                    End If
                Catch ex As Exception

                End Try


                If e.Node.Nodes.Count > 0 Then

                    If e.Node.IsExpanded Then
                        ' An expanded parent gets a stub half a row down from its connector end,
                        ' which meets its first child's upward line.
                        grafx.Graphics.DrawLine(DottedPenGray, DotLineLeftEnd, New Point(DotLineLeftEnd.X, DotLineLeftEnd.Y + e.Node.Bounds.Height / 2))

                    End If

                    FillRoundedRectangle(grafx.Graphics, CollapseBoxbrushFill, ColapseBoxRect, 1)
                    grafx.Graphics.DrawRectangle(PenLightGray, ColapseBoxRect)
                    DrawRoundedRectangle(grafx.Graphics, PenGray, ColapseBoxRect, 1)

                    ' The horizontal bar is always drawn. The vertical bar at 257 is added only
                    ' when collapsed, so a collapsed node shows a cross and an expanded node shows
                    ' a single bar.
                    grafx.Graphics.DrawLine(CollapseBoxPenCross, New Point(ColapseBoxRect.X + Half, ColapseBoxRect.Y + CollapseBoxCrossSize), New Point(ColapseBoxRect.X + CollapseBoxSize - Half, ColapseBoxRect.Y + CollapseBoxCrossSize))
                    If Not e.Node.IsExpanded Then
                        grafx.Graphics.DrawLine(CollapseBoxPenCross, New Point(ColapseBoxRect.X + CollapseBoxCrossSize, ColapseBoxRect.Y + Half), New Point(ColapseBoxRect.X + CollapseBoxCrossSize, ColapseBoxRect.Y + CollapseBoxSize - Half))
                    End If
                End If

                ' Places the checkbox 6 pixels before the end of the connector, overlapping it,
                ' and centers it vertically in the row.
                CheckBoxRect.X = DotLineLeftEnd.X - 6
                CheckBoxRect.Y = StartPoint.Y + e.Node.Bounds.Height / 2 - CheckBoxSize / 2

                If CheckBoxes Then
                    grafx.Graphics.FillRectangle(System.Drawing.Brushes.White, CheckBoxRect)
                    grafx.Graphics.DrawRectangle(Pens.Black, CheckBoxRect)
                    If e.Node.Checked Then
                        ' The glyph depends on the InheritanceNode state in the Tag: bold navy for
                        ' AuthExcluded, red in the second font for Excluded, and gray otherwise. A
                        ' Tag of any other type throws, and the outer catch then skips the rest of
                        ' the row.
                        If CType(e.Node.Tag, InheritanceNode).State = EInheritanceNodeState.AuthExcluded Then
                            grafx.Graphics.DrawString("ü", BoldCheckFont, Brushes.Navy,
                                                 New Point(CheckBoxRect.X + CheckBoxRect.Width / 2 - TickSize.Width / 2 - 1, CheckBoxRect.Y + CheckBoxRect.Height / 2 - TickSize.Height / 2 + 2))
                        ElseIf CType(e.Node.Tag, InheritanceNode).State = EInheritanceNodeState.Excluded Then
                            grafx.Graphics.DrawString("Ð", ExclCheckFont, Brushes.Red,
                                                 New Point(CheckBoxRect.X + CheckBoxRect.Width / 2 - TickSize.Width / 2 - 1, CheckBoxRect.Y + CheckBoxRect.Height / 2 - TickSize.Height / 2 + 2))
                        Else
                            grafx.Graphics.DrawString("ü", CheckFont, Brushes.Gray,
                                              New Point(CheckBoxRect.X + CheckBoxRect.Width / 2 - TickSize.Width / 2, CheckBoxRect.Y + CheckBoxRect.Height / 2 - TickSize.Height / 2 + 2))
                        End If

                    End If
                End If

                ' The image area always reserves 16 pixels plus padding, and the text position at
                ' 292 assumes that space whether or not an image is drawn.
                If e.Node.ImageIndex > -1 AndAlso ImageList IsNot Nothing Then

                    ImageList.Draw(grafx.Graphics, CheckBoxRect.X + CheckBoxRect.Width + 5, StartPoint.Y + e.Node.Bounds.Height / 2 - ProjUserDeptImageSize / 2, ProjUserDeptImageSize, ProjUserDeptImageSize, e.Node.ImageIndex)
                End If

                If e.Node.Text.Length > 0 Then
                    ' The node's own font and colors win; empty values fall back to the control's
                    ' Font, ForeColor and BackColor.
                    Dim TF As Font = If(e.Node.NodeFont, Font)
                    Using FgBrush As SolidBrush = New SolidBrush(If(Not e.Node.ForeColor.IsEmpty, e.Node.ForeColor, ForeColor))
                    Using BgBrush As SolidBrush = New SolidBrush(If(Not e.Node.BackColor.IsEmpty, e.Node.BackColor, BackColor))
                    Dim StartPointText As Point = New Point(CheckBoxRect.X + CheckBoxRect.Width + 5 + ProjUserDeptImageSize + 5, StartPoint.Y + e.Node.Bounds.Height / 2 - TF.Height / 2)
                    Dim SizeF As SizeF = grafx.Graphics.MeasureString(e.Node.Text, TF)
                    ' The highlight rectangle is sized from the measured text and is 2 pixels
                    ' shorter than it.
                    Dim NodeRectangle As Rectangle = New Rectangle(StartPointText.X, StartPointText.Y, SizeF.Width, SizeF.Height - 2)

                    If Not Me.Enabled Then
                        ' Use node's fore color for text if any
                        grafx.Graphics.DrawString(e.Node.Text, TF, FgBrush, StartPointText)
                    ElseIf e.Node.IsSelected Then
                        ' Only a selected node in a focused control gets the highlight fill and
                        ' dotted border. When the control is unfocused, the selected text is drawn
                        ' plainly with no fill.
                        If Me.Focused Then
                            grafx.Graphics.FillRectangle(SystemBrushes.Highlight, NodeRectangle)
                            grafx.Graphics.DrawRectangle(DottedPenGray, NodeRectangle)
                            grafx.Graphics.DrawString(e.Node.Text, TF, SystemBrushes.HighlightText, StartPointText)
                        Else
                            grafx.Graphics.DrawString(e.Node.Text, TF, FgBrush, StartPointText)
                        End If

                    Else
                        grafx.Graphics.FillRectangle(BgBrush, NodeRectangle)
                        grafx.Graphics.DrawString(e.Node.Text, TF, FgBrush, StartPointText)
                    End If
                    End Using
                    End Using

                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' OnResize does nothing while the control is hidden, so the buffer is rebuilt here when it
    ''' becomes visible.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)

        If Me.Visible Then
            OnResize(e)
        End If
    End Sub

    ''' <summary>
    ''' Paints the node into the buffer, then clears everything below the last visible node and
    ''' copies the whole buffer to the screen. Each node event therefore refreshes the entire client
    ''' area, and rows left over after a collapse or removal are erased.
    ''' </summary>
    Protected Overrides Sub OnDrawNode(e As DrawTreeNodeEventArgs)

        Try
            If DrawingSuspended Then Return

            If Me.Visible And e.Node.IsVisible Then
                DrawNodeToBuffer(e)


                Dim Laster As TreeNode
                ' Follows NextVisibleNode to the last visible node; its bottom edge is where the
                ' blank area starts.
                If e.Node.NextVisibleNode Is Nothing OrElse Not e.Node.NextVisibleNode.IsVisible Then
                    Laster = e.Node
                Else
                    Laster = e.Node.NextVisibleNode

                    While Not Laster.NextVisibleNode Is Nothing AndAlso Laster.IsVisible
                        Laster = Laster.NextVisibleNode
                    End While
                End If

                grafx.Graphics.FillRectangle(SolidBrushBackColor, New Rectangle(0, Laster.Bounds.Y + Laster.Bounds.Height, context.MaximumBuffer.Width, context.MaximumBuffer.Height))
                grafx.Render(e.Graphics)

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets one node's check and CanInherit from a project's lists. It reads the id from
    ''' TNode.Name, which PopulateInheritanceUserProjectTreeView sets. CheckAllChildren is ByRef so
    ''' that a department can change what its descendants inherit.
    ''' </summary>
    Public Sub RecheckNode(TNode As TreeNode, Project As TS_Project, ByRef CheckAllChildren As Boolean)

        Dim IsExcluded As Boolean = False

        Dim currentNode As InheritanceNode = TNode.Tag

        If currentNode.type = UserDeptType.Department Then

            IsExcluded = Project.ExclDepartments.Contains(TNode.Name.ToInt)

            ' An authorized department is checked and turns inheritance on for all its
            ' descendants. The path at 375 leaves the flag unchanged.
            If Project.AuthDepartments.Contains(TNode.Name) Then
                TNode.Checked = True
                CheckAllChildren = True
            ElseIf CheckAllChildren And Not IsExcluded Then
                currentNode.CanInherit = True
                TNode.Checked = True
            Else

                ' An excluded department cuts inheritance for its subtree. A department that is
                ' neither authorized nor excluded is checked only when its parent is checked.
                If IsExcluded Then
                    CheckAllChildren = False
                    TNode.Checked = False
                Else
                    If TNode.Parent IsNot Nothing AndAlso TNode.Parent.Checked Then
                        currentNode.CanInherit = True
                        TNode.Checked = True
                    Else
                        TNode.Checked = False
                    End If
                End If


            End If
        ElseIf currentNode.type = UserDeptType.User Then

            IsExcluded = Project.ExclUsers.Contains(TNode.Name.ToInt)

            ' Users never change CheckAllChildren. An authorized user is checked with CanInherit
            ' False, so the check counts as the user's own rather than inherited.
            If Project.AuthUsers.Contains(TNode.Name) Then
                TNode.Checked = True
                currentNode.CanInherit = False
            ElseIf CheckAllChildren And Not IsExcluded Then
                TNode.Checked = True
                currentNode.CanInherit = True
            Else
                If TNode.Parent IsNot Nothing AndAlso TNode.Parent.Checked And Not IsExcluded Then
                    TNode.Checked = True
                    currentNode.CanInherit = True
                Else
                    TNode.Checked = False
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Area version: sets CanInherit, IsAuth and IsExcluded from the AreaTreeObject lists for the
    ''' node's type, then checks the node when it is valid or excluded. Excluded nodes are shown
    ''' checked so the painter can draw the red glyph.
    ''' </summary>
    Public Sub RecheckNode(TNode As TreeNode, AreaDevice As AreaTreeObject, ByRef CheckAllChildren As Boolean)


        Dim currentNode As InheritanceNode = TNode.Tag

        ' Inheritance comes either from the flag passed down or from the parent's IsValid, read
        ' after the parent has been rechecked because the walk is pre-order.
        Dim Invalid As Boolean = CheckAllChildren OrElse (If(TNode.Parent Is Nothing, False, DirectCast(TNode.Parent.Tag, InheritanceNode).IsValid))

        'Display
        Dim Auth, Excl As EventList(Of Integer)

        If currentNode.type = UserDeptType.User Then
            Auth = AreaDevice.AuthUsers
            Excl = AreaDevice.ExclUsers
        Else
            Auth = AreaDevice.AuthDepartments
            Excl = AreaDevice.ExclDepartments
        End If

        currentNode.CanInherit = Invalid
        currentNode.IsAuth = Auth.Contains(currentNode.id)
        currentNode.IsExcluded = Excl.Contains(currentNode.id)

        TNode.Checked = currentNode.IsValid OrElse currentNode.IsExcluded

        ' Only departments pass their validity down. Example: an invalid department sets the flag
        ' False for its subtree, although a child can still inherit through its parent's IsValid
        ' at 422.
        If currentNode.type = UserDeptType.Department Then
            CheckAllChildren = currentNode.IsValid
        End If
    End Sub

    ''' <summary>
    ''' Pre-order recursion. Each call copies the incoming flag, so a change made by RecheckNode
    ''' reaches this node's children while its siblings still receive the value from their common
    ''' parent.
    ''' </summary>
    Public Sub RecheckNodes(TNode As TreeNode, Project As TS_Project, Optional CheckAllChildren As Boolean = False)

        Dim NewCheckAllChildren As Boolean = CheckAllChildren

        RecheckNode(TNode, Project, NewCheckAllChildren)

        For Each FoundNode As TreeNode In TNode.Nodes
            RecheckNodes(FoundNode, Project, NewCheckAllChildren)
        Next
    End Sub

    Public Sub RecheckNodes(TNode As TreeNode, AreaDevice As AreaTreeObject, Optional CheckAllChildren As Boolean = False)

        Dim NewCheckAllChildren As Boolean = CheckAllChildren

        RecheckNode(TNode, AreaDevice, NewCheckAllChildren)

        For Each FoundNode As TreeNode In TNode.Nodes
            RecheckNodes(FoundNode, AreaDevice, NewCheckAllChildren)
        Next
    End Sub

    ''' <summary>
    ''' Builds a TreeNode subtree for a department and an AreaTreeObject: the department's users
    ''' first, sorted by Cognome then Nome, then its subdepartments sorted by DeptName. A hidden
    ''' department gets no node; it returns the subtree of the first subdepartment that produces
    ''' one, and later subdepartments are not built.
    ''' </summary>
    Public Shared Function PopulateInheritanceUserAreaTreeView(ByVal Node As TS_Department, Associations() As List(Of Tree_UD_Association), AreaDevice As AreaTreeObject, NodeFont As Font, Optional MaleFemaleImages As Boolean = False, Optional Rec As Integer = 0, Optional CheckAllChildren As Boolean = False, Optional ShowInactiveUsers As Boolean = False) As TreeNode

        Dim NewCheckAllChildren As Boolean = CheckAllChildren

        Dim tNode As TreeNode = Nothing

        If Node.IsVisibile Then

            tNode = New TreeNode(Node.DeptName)
            tNode.ImageIndex = 0
            tNode.SelectedImageIndex = 0
            Dim CurrentNode As New InheritanceNode(Node)
            CurrentNode.IsAuth = AreaDevice.AuthDepartments.Contains(Node.IdDept)
            CurrentNode.IsExcluded = AreaDevice.ExclDepartments.Contains(Node.IdDept)

            ' The association lists and the inherited flag go to the InheritanceNode before
            ' IsValid is read, at 488 and 490.
            CurrentNode.GetUpperAssociations(Associations, NewCheckAllChildren)

            tNode.Tag = CurrentNode

            'assign checked for node  - inherit check from parent  
            tNode.Checked = CurrentNode.IsValid OrElse CurrentNode.IsExcluded

            ' The department's validity becomes the inherited flag for its users and
            ' subdepartments. A hidden department passes on the flag it received unchanged.
            NewCheckAllChildren = CurrentNode.IsValid


            'Users
            For Each SubNode In Node.Users.OrderBy(Function(u) u.Cognome).ThenBy(Function(u) u.Nome)

                Dim T As New TreeNode
                T.Text = SubNode.GetFullNameWithID

                Dim SubNodeInheritance As New InheritanceNode(SubNode)

                SubNodeInheritance.IsAuth = AreaDevice.AuthUsers.Contains(SubNode.idUser_db)
                SubNodeInheritance.IsExcluded = AreaDevice.ExclUsers.Contains(SubNode.idUser_db)

                SubNodeInheritance.GetUpperAssociations(Associations, NewCheckAllChildren)

                T.Tag = SubNodeInheritance

                If MaleFemaleImages Then
                    ' The image index is 2 when sex is "f" in any case and 1 otherwise; when
                    ' MaleFemaleImages is off, every user uses index 5 and departments use 0.
                    T.ImageIndex = If(SubNode.sex = "", 1, If(SubNode.sex.ToLower = "f", 2, 1))
                    T.SelectedImageIndex = If(SubNode.sex = "", 1, If(SubNode.sex.ToLower = "f", 2, 1))
                Else
                    T.ImageIndex = 5
                    T.SelectedImageIndex = 5
                End If


                'assign checked for node  - inherit check from parent  
                T.Checked = SubNodeInheritance.IsValid OrElse SubNodeInheritance.IsExcluded

                ' Administrators are shown in a bold copy of the given font.
                If SubNode.isAdmin Then T.NodeFont = New Font(NodeFont, FontStyle.Bold)

                tNode.Nodes.Add(T)

            Next
        End If

        For Each SubNode In Node.SubNodes.OrderBy(Function(d) d.DeptName)

            If tNode Is Nothing Then
                Dim NodeToReturn As TreeNode = PopulateInheritanceUserAreaTreeView(SubNode, Associations, AreaDevice, NodeFont, MaleFemaleImages, Rec + 1, NewCheckAllChildren)
                If NodeToReturn IsNot Nothing Then Return NodeToReturn
            Else
                Dim ChildNode As TreeNode = PopulateInheritanceUserAreaTreeView(SubNode, Associations, AreaDevice, NodeFont, MaleFemaleImages, Rec + 1, NewCheckAllChildren)
                If ChildNode IsNot Nothing Then tNode.Nodes.Add(ChildNode)
            End If
        Next


        Return tNode

    End Function

    ''' <summary>
    ''' Builds the department and user subtree for a project. The id is stored in each node's Name,
    ''' which RecheckNode later reads, and the Tag marks whether the check is inherited. The
    ''' hidden-department handling is the same as in the area builder.
    ''' </summary>
    Public Shared Function PopulateInheritanceUserProjectTreeView(ByVal Node As TS_Department, ByVal Proj As TS_Project, ByVal TreeView As TreeView, Optional ByVal MaleFemaleImages As Boolean = False, Optional Rec As Integer = 0, Optional CheckAllChildren As Boolean = False, Optional ShowInactiveUsers As Boolean = False) As TreeNode

        Dim NewCheckAllChildren As Boolean = CheckAllChildren

        Dim IsExcluded As Boolean = False

        If Proj.ExclDepartments.Contains(Node.IdDept) Then
            IsExcluded = True
        End If

        Dim IsAuth As Boolean

        ' An authorized department turns inheritance on below it; an excluded one that is not
        ' authorized turns it off. Both flags are computed even for a hidden department, so its
        ' subdepartments are affected.
        If Proj.AuthDepartments.Contains(Node.IdDept) Then
            IsAuth = True
            NewCheckAllChildren = True
        Else
            If IsExcluded Then
                NewCheckAllChildren = False
            End If
        End If

        Dim tNode As TreeNode = Nothing

        If Node.IsVisibile Then

            tNode = New TreeNode(Node.DeptName)
            tNode.Name = Node.IdDept
            ' The Tag's flag is True only for an inherited check: inheriting, not excluded and not
            ' authorized. Example: an authorized department gets False here but is still checked
            ' at 574.
            tNode.Tag = New InheritanceNode(UserDeptType.Department, NewCheckAllChildren And Not IsExcluded And Not IsAuth)
            tNode.ImageIndex = 0
            tNode.SelectedImageIndex = 0

            If (NewCheckAllChildren And Not IsExcluded And Not IsAuth) Or IsAuth Then
                tNode.Checked = True
            End If

            'Users
            For Each SubNode In Node.Users.OrderBy(Function(u) u.Cognome).ThenBy(Function(u) u.Nome)

                IsExcluded = Proj.ExclUsers.Contains(SubNode.idUser_db)

                ' A user inherits the check unless excluded; an id listed in AuthUsers checks the
                ' user either way.
                Dim IsSubNodeChecked As Boolean = NewCheckAllChildren And Not IsExcluded

                Dim T As New TreeNode
                T.Text = SubNode.GetFullNameWithID

                'assign checked for node  - inherit check from parent  
                T.Tag = New InheritanceNode(UserDeptType.User, IsSubNodeChecked)

                T.Name = SubNode.idUser_db

                If MaleFemaleImages Then
                    T.ImageIndex = If(SubNode.sex = "", 1, If(SubNode.sex.ToLower = "f", 2, 1))
                    T.SelectedImageIndex = If(SubNode.sex = "", 1, If(SubNode.sex.ToLower = "f", 2, 1))
                Else
                    T.ImageIndex = 5
                    T.SelectedImageIndex = 5
                End If
                If Proj.AuthUsers.Contains(T.Name) Or IsSubNodeChecked Then
                    T.Checked = True
                End If
                If SubNode.isAdmin Then T.NodeFont = New Font(TreeView.Font, FontStyle.Bold)
                tNode.Nodes.Add(T)
            Next
        End If

        'Depts
        For Each SubNode In Node.SubNodes.OrderBy(Function(d) d.DeptName)

            If tNode Is Nothing Then
                Dim NodeToReturn As TreeNode = PopulateInheritanceUserProjectTreeView(SubNode, Proj, TreeView, MaleFemaleImages, Rec + 1, NewCheckAllChildren)
                If NodeToReturn IsNot Nothing Then Return NodeToReturn
            Else
                Dim ChildNode As TreeNode = PopulateInheritanceUserProjectTreeView(SubNode, Proj, TreeView, MaleFemaleImages, Rec + 1, NewCheckAllChildren)
                If ChildNode IsNot Nothing Then tNode.Nodes.Add(ChildNode)
            End If
        Next


        Return tNode

    End Function

    ''' <summary>
    ''' Recursively mirrors a project and its subprojects, sorted by Name, as TreeNodes. Each node
    ''' holds the project object in Tag and its ProjectID in Name.
    ''' </summary>
    Public Shared Function PopulateProjectTreeView(ByVal Node As TS_Project, ByVal TreeView As TreeView, Optional ByVal Rec As Integer = 0) As TreeNode

        Dim tNode As New TreeNode(Node.Name)
        tNode.Name = Node.ProjectID

        tNode.Tag = Node

        tNode.Text = Node.Name
        tNode.ImageIndex = 0

        For Each SubNode In Node.SubNodes.OrderBy(Function(d) d.Name)
            tNode.Nodes.Add(PopulateProjectTreeView(SubNode, TreeView, Rec + 1))

        Next


        Return tNode

    End Function

End Class
