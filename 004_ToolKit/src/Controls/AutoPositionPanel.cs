/*
 * Lays out child controls as groups: each group is a row or column of controls centered on one
 * point of an evenly spaced grid inside the panel. AddControlGroup parents each group's controls
 * through base.Controls and hooks their SizeChanged. After that, group adds and removes, the
 * layout property setters, and resize, dock, visibility and child size changes all run RePosition.
 * RepositionCenter measures each group and turns one that overflows the padded area onto the other
 * axis when that makes it fit. It then asks CalculateRowsAndColumns for a grid large enough for
 * the groups, takes one center per group from GenarateCenterPoints and places each control around
 * its center. ForceDirection on each group is shared state: the measuring pass writes it, and the
 * placing pass and the group's size methods read it.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace ToolKit.Controls
{
	public class AutoPositionPanel : Panel
	{
		/// <summary>
		/// Values 0 to 3 follow the order of System.Windows.Forms.FlowDirection, so the code casts
		/// freely between the two enums; Unset (-1) has no FlowDirection counterpart and means no
		/// override.
		/// </summary>
		public enum AutoPosFlowDirection : int
		{
			Unset = -1,
			LeftToRight,
			TopDown,
			RightToLeft,
			BottomUp
		}

		public enum AutoPositionMode : int
		{
			Grid = 0x2,
			Center = 0x1
		}

		private AutoPositionMode drawMode = AutoPositionMode.Center;
		[EditorBrowsable(EditorBrowsableState.Always)]
		[Browsable(true)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[Bindable(true)]
		public AutoPositionMode DrawMode
		{
			get
			{
				return this.drawMode;
			}
			set
			{
				this.drawMode = AutoPositionMode.Center;
				this.RePosition();
			}
		}

		/// <summary>
		/// Axis along which groups are arranged: it picks the axis that wraps in
		/// CalculateRowsAndColumns and the order of centers in GenarateCenterPoints.
		/// </summary>
		private FlowDirection groupFlowDirection;
		public FlowDirection GroupFlowDirection
		{
			get
			{
				return this.groupFlowDirection;
			}
			set
			{
				this.groupFlowDirection = value;
				this.RePosition();
			}
		}

		public Boolean AllowExtendContainer { get; set; } = true;

		AutoPositionPadding containerPadding = new AutoPositionPadding(0);
		[EditorBrowsable(EditorBrowsableState.Always)]
		[Browsable(true)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[Bindable(true)]
		public AutoPositionPadding ContainerPadding
		{
			get
			{
				return this.containerPadding;
			}
			set
			{
				this.containerPadding = value;
				this.RePosition();
			}
		}

		/// <summary>
		/// Per-side spacing in pixels; the constructors take one value for all sides, vertical then
		/// horizontal, or top, right, bottom, left.
		/// </summary>
		public struct AutoPositionPadding
		{
			public Int32 Top, Right, Bottom, Left;

			public AutoPositionPadding(Int32 AllValues) { Top = AllValues; Right = AllValues; Bottom = AllValues; Left = AllValues; }
			public AutoPositionPadding(Int32 UpDown, Int32 LeftRight) { Top = UpDown; Right = LeftRight; Left = LeftRight; Bottom = UpDown; }
			public AutoPositionPadding(Int32 Up, Int32 Right, Int32 Down, Int32 Left) { Top = Up; this.Right = Right; Bottom = Down; this.Left = Left; }
		}

		/// <summary>
		/// Space kept around every child: counted once per control on each side when a group is
		/// measured, and stepped over before and after each control when it is placed.
		/// </summary>
		AutoPositionPadding childrenPadding = new AutoPositionPadding(0);
		[EditorBrowsable(EditorBrowsableState.Always)]
		[Browsable(true)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[Bindable(true)]
		public AutoPositionPadding ChildrenPadding
		{
			get
			{
				return this.childrenPadding;
			}
			set
			{
				this.childrenPadding = value;
				this.RePosition();
			}
		}


		#region RePosition
		private void RePosition()
		{
			// A hidden panel gets no layout: its children are parked at the origin, and
			// OnVisibleChanged runs RePosition again when the panel is shown.
			if (!this.Visible)
			{
				foreach (Control control in base.Controls)
				{
					control.Location = new Point(0, 0);
				}
				return;
			}

			switch (DrawMode)
			{
				case AutoPositionMode.Center:
					RepositionCenter();
					break;
				default:
					RepositionCenter();
					break;
			}
		}

		/// <summary>
		/// Hides the inherited Controls within this class, so its code reaches children through
		/// base.Controls or GroupControls; reading it throws.
		/// </summary>
		new ControlCollection Controls
		{
			get
			{
				throw new Exception("Please use GroupControls instead");
			}
		}

		private void RepositionCenter()
		{
			// Layout area is the panel minus ContainerPadding, e.g. a 400×300 panel with padding
			// 10 on every side gives the rectangle (10, 10, 380, 280).
			Rectangle CurrentDisplay = new Rectangle(ContainerPadding.Left, ContainerPadding.Top, this.Width - containerPadding.Right - ContainerPadding.Left, this.Height - containerPadding.Bottom - containerPadding.Top);

			Int32 GroupCount = GroupControls.Count;
			if (GroupCount < 1)
				return;

			Int32 TotalFlowsNecessaryHeight = 0;
			Int32 TotalFlowsNecessaryWidth = 0;

			//Work out the disposition of the groups, in the case they dont fit on the assigned direction
			foreach (var Group in GroupControls)
			{
				Int32 FlowNecessaryHeight = 0;
				Int32 FlowNecessaryWidth = 0;

				// Cleared first because TotalHeight and TotalWidth fall back to ForceDirection, so
				// a value left from the previous pass would change the size measured for the
				// group's own direction.
				Group.ForceDirection = AutoPosFlowDirection.Unset;

				// Needed size is the group size plus child padding on both sides of each control,
				// e.g. three 100×30 controls flowing LeftToRight with padding 0 need 300×30.
				FlowNecessaryHeight = Group.TotalHeight(AutoPosFlowDirection.Unset) + (ChildrenPadding.Top * Group.Controls.Count) + (ChildrenPadding.Bottom * Group.Controls.Count);
				FlowNecessaryWidth = Group.TotalWidth(AutoPosFlowDirection.Unset) + (ChildrenPadding.Left * Group.Controls.Count) + (ChildrenPadding.Right * Group.Controls.Count);

				AutoPosFlowDirection NewDirection = AutoPosFlowDirection.LeftToRight;

				// A group that overflows is measured again on the other axis: the 300×30 group in
				// a 250×200 area turned TopDown needs 100×90 and so gets ForceDirection TopDown.
				// TopDown and LeftToRight swap, and so do BottomUp and RightToLeft.
				if ((FlowNecessaryHeight > CurrentDisplay.Height || FlowNecessaryWidth > CurrentDisplay.Width))
				{
					//Control group is too big for its alloted space
					//Check if it can't fit horizontally: switch locations
					switch (Group.Direction)
					{
						case FlowDirection.BottomUp:
							NewDirection = AutoPosFlowDirection.RightToLeft;
							FlowNecessaryHeight = Group.TotalHeight(NewDirection) + (ChildrenPadding.Top * Group.Controls.Count) + (ChildrenPadding.Bottom * Group.Controls.Count);
							FlowNecessaryWidth = Group.TotalWidth(NewDirection) + (ChildrenPadding.Left * Group.Controls.Count) + (ChildrenPadding.Right * Group.Controls.Count);
							break;
						case FlowDirection.TopDown:
							NewDirection = AutoPosFlowDirection.LeftToRight;
							FlowNecessaryHeight = Group.TotalHeight(NewDirection) + (ChildrenPadding.Top * Group.Controls.Count) + (ChildrenPadding.Bottom * Group.Controls.Count);
							FlowNecessaryWidth = Group.TotalWidth(NewDirection) + (ChildrenPadding.Left * Group.Controls.Count) + (ChildrenPadding.Right * Group.Controls.Count);
							break;
						case FlowDirection.LeftToRight:
							NewDirection = AutoPosFlowDirection.TopDown;
							FlowNecessaryHeight = Group.TotalHeight(NewDirection) + (ChildrenPadding.Top * Group.Controls.Count) + (ChildrenPadding.Bottom * Group.Controls.Count);
							FlowNecessaryWidth = Group.TotalWidth(NewDirection) + (ChildrenPadding.Left * Group.Controls.Count) + (ChildrenPadding.Right * Group.Controls.Count);
							break;
						case FlowDirection.RightToLeft:
							NewDirection = AutoPosFlowDirection.BottomUp;
							FlowNecessaryHeight = Group.TotalHeight(NewDirection) + (ChildrenPadding.Top * Group.Controls.Count) + (ChildrenPadding.Bottom * Group.Controls.Count);
							FlowNecessaryWidth = Group.TotalWidth(NewDirection) + (ChildrenPadding.Left * Group.Controls.Count) + (ChildrenPadding.Right * Group.Controls.Count);
							break;
						default:
							break;
					}

					// If the turned size still overflows, the group keeps its own direction, but
					// the turned size is what goes into the maxima below.
					if (!(FlowNecessaryHeight > CurrentDisplay.Height || FlowNecessaryWidth > CurrentDisplay.Width))
					{
						//Now fits in the new direction
						Group.ForceDirection = NewDirection;
					}
					else
						Group.ForceDirection = AutoPosFlowDirection.Unset;
				}
				else
					Group.ForceDirection = AutoPosFlowDirection.Unset;

				// The largest needed height and the largest needed width over all groups become
				// the cell size used to size the grid.
				TotalFlowsNecessaryHeight = (FlowNecessaryHeight > TotalFlowsNecessaryHeight) ? FlowNecessaryHeight : TotalFlowsNecessaryHeight;
				TotalFlowsNecessaryWidth = (FlowNecessaryWidth > TotalFlowsNecessaryWidth) ? FlowNecessaryWidth : TotalFlowsNecessaryWidth;
			}

			//Work out the max rows and columns for the control distribution
			Int32 RowsNecesary = 0;
			Int32 ColumnsNecesary = 0;

			// The loop there stops only once rows × columns reaches GroupCount, so there is a grid
			// cell for every group.
			CalculateRowsAndColumns(GroupFlowDirection, CurrentDisplay, GroupCount, TotalFlowsNecessaryHeight, TotalFlowsNecessaryWidth, out RowsNecesary, out ColumnsNecesary);

			//Calculate the center positions of the control groups
			var CenterPoints = GenarateCenterPoints(GroupFlowDirection, CurrentDisplay, RowsNecesary, ColumnsNecesary);

			//Reposition controls based on new locations
			for (Int32 i = 0; i < GroupCount; i++)
			{
				var GroupC = GroupControls[i];
				var CenterPoint = CenterPoints[i];

				//Calculate true control direction
				FlowDirection Direction = (GroupC.ForceDirection != AutoPosFlowDirection.Unset) ? (FlowDirection)GroupC.ForceDirection : GroupC.Direction;

				// Half sizes use the direction now in force and leave out ChildrenPadding.
				Int32 GroupC_Half_Width = GroupC.TotalWidth(AutoPosFlowDirection.Unset) / 2;
				Int32 GroupC_Half_Height = GroupC.TotalHeight(AutoPosFlowDirection.Unset) / 2;
				
				Int32 InitialX = CenterPoint.X;
				Int32 InitialY = CenterPoint.Y;

				// The first control starts half a group from the center, against the flow, so that
				// with no padding the run is centered: center X 150 and two 40-wide controls
				// LeftToRight put them at X 110 and 150, ending at 190.
				switch (Direction)
				{
					case FlowDirection.LeftToRight:
						InitialX -= GroupC_Half_Width;
						break;
					case FlowDirection.RightToLeft:
						InitialX += GroupC_Half_Width;
						break;
					case FlowDirection.TopDown:
						InitialY -= GroupC_Half_Height;
						break;
					case FlowDirection.BottomUp:
						InitialY += GroupC_Half_Height;
						break;
					default:
						break;
				}

				Point FirstControlPosition = new Point(InitialX, InitialY);

				if (Direction == FlowDirection.LeftToRight || Direction == FlowDirection.RightToLeft)
				{
					Int32 X = FirstControlPosition.X;

					for (Int32 J = 0; J < GroupC.Controls.Count; J++)
					{
						if (Direction == FlowDirection.LeftToRight) X += ChildrenPadding.Left; else X -= ChildrenPadding.Right;

						Control ControlToAdd = GroupC.Controls[J];

						// Each control is centered across the flow on the center Y; for
						// RightToLeft, X tracks the control's right edge, so its width is
						// subtracted.
						ControlToAdd.Location = new Point(Direction == FlowDirection.LeftToRight ? X : X - ControlToAdd.Width, FirstControlPosition.Y - (ControlToAdd.Height / 2));

						if (Direction == FlowDirection.LeftToRight) X += ControlToAdd.Width + ChildrenPadding.Right; else X -= ControlToAdd.Width + ChildrenPadding.Left;
					}
				}
				else if (Direction == FlowDirection.TopDown || Direction == FlowDirection.BottomUp)
				{
					Int32 Y = FirstControlPosition.Y;

					for (Int32 J = 0; J < GroupC.Controls.Count; J++)
					{
						if (Direction == FlowDirection.TopDown) Y += ChildrenPadding.Top; else Y -= ChildrenPadding.Bottom;

						Control ControlToAdd = GroupC.Controls[J];

						// Same stepping on the vertical axis: controls are centered on the center
						// X, and for BottomUp, Y tracks the bottom edge.
						ControlToAdd.Location = new Point(FirstControlPosition.X - (ControlToAdd.Width / 2), Direction == FlowDirection.TopDown ? Y : Y - ControlToAdd.Height);
						if (Direction == FlowDirection.TopDown) Y += ControlToAdd.Height + ChildrenPadding.Bottom; else Y -= ControlToAdd.Height + ChildrenPadding.Top;
					}
				}
			}

		}

		/// <summary>
		/// Finds a grid for GroupCount equal cells of the given size. Along the flow axis it takes
		/// as many cells as fit, at least one, then adds lines on the other axis until rows ×
		/// columns covers GroupCount. ContainerExtended is raised whenever either axis has to
		/// exceed the area. After each added line it drops a cell from the flow axis while the
		/// empty cells outnumber the lines, to even out the grid.
		/// </summary>
		private Boolean CalculateRowsAndColumns(FlowDirection Flow, Rectangle AllowedArea, Int32 GroupCount, Int32 MaxHightNecesary, Int32 MaxWidthNecesary, out Int32 RowsNecesary, out Int32 ColumnsNecesary)
		{
			Int32 Rows = 0, Columns = 0;
			Int32 Max = 0;
			Boolean ContainerExtended = false;

			//Check for possible wrap
			if (Flow == FlowDirection.TopDown || Flow == FlowDirection.BottomUp)
			{
				if (MaxHightNecesary > AllowedArea.Height)
				{
					Max = 1;
					ContainerExtended = true;
				}
				else
				{
					// Rows per column that fit, e.g. height 200 with 50-high cells gives 4.
					Max = (Int32)((double)AllowedArea.Height / MaxHightNecesary);
				}

				RowsNecesary = GroupCount < Max ? GroupCount : Max;

				Columns = (Int32)((double)AllowedArea.Width / MaxWidthNecesary);
				ColumnsNecesary = 1;

				Rows = Max * ColumnsNecesary;

				while (GroupCount > Rows)
				{
					ColumnsNecesary += 1;
					Rows = RowsNecesary * ColumnsNecesary;

					if (Columns < ColumnsNecesary)
					{
						ContainerExtended = true;
					}

					if (GroupCount < Rows)
					{
						//Adjust rows if not filled properly, if possible
						Int32 RowsNotFilled = Rows % GroupCount;
						while (RowsNotFilled < RowsNecesary && (RowsNotFilled % (RowsNecesary * ColumnsNecesary)) > ColumnsNecesary)
						{
							RowsNecesary--;
							Rows = RowsNecesary * ColumnsNecesary;
							RowsNotFilled = Rows % GroupCount;
						}
					}
				}
			}
			else
			{
				if (MaxWidthNecesary > AllowedArea.Width)
				{
					Columns = 1;
					ContainerExtended = true;
				}
				else
				{
					// Example for LeftToRight: 7 groups of 100×50 in a 500×200 area fit 5 columns.
					// Adding a second row gives 10 cells with 3 empty, and since 3 > 2, columns
					// drop to 4 (8 cells, 1 empty), ending at 2 rows × 4 columns.
					Columns = (Int32)((double)AllowedArea.Width / MaxWidthNecesary);
				}

				ColumnsNecesary = GroupCount < Columns ? GroupCount : Columns;

				Rows = (Int32)((double)AllowedArea.Height / MaxHightNecesary);
				RowsNecesary = 1;

				Columns = RowsNecesary * ColumnsNecesary;

				while (GroupCount > Columns)//While the capacity is lower than the number of groups
				{
					RowsNecesary += 1;
					Columns = RowsNecesary * ColumnsNecesary;

					if (Rows < RowsNecesary)
					{
						ContainerExtended = true;
					}

					if (GroupCount < Columns)
					{
						//Adjust columns if not filled properly, if possible
						Int32 ColumnsNotFilled = Columns % GroupCount;
						while (ColumnsNotFilled < ColumnsNecesary && (ColumnsNotFilled % (RowsNecesary * ColumnsNecesary)) > RowsNecesary)
						{
							ColumnsNecesary--;
							Columns = RowsNecesary * ColumnsNecesary;
							ColumnsNotFilled = Columns % GroupCount;
						}
					}
				}

			}

			return ContainerExtended;
		}

		/// <summary>
		/// Returns one center per grid cell, spaced a whole block apart from the area's top-left,
		/// so the outer centers sit about one block from the edges. Points run column by column in
		/// both branches: TopDown and LeftToRight go top to bottom and left to right, BottomUp
		/// walks each column upward, and RightToLeft takes the columns from the right.
		/// </summary>
		private List<Point> GenarateCenterPoints(FlowDirection GroupFlowDirection, Rectangle AllowedArea, Int32 RowsNecesary, Int32 ColumnsNecesary)
		{
			Int32 Middle_Rows = 0;
			Int32 Middle_Columns = 0;

			Func<Int32, Int32> IncrementDecrement = null;
			Func<Int32, Int32, Boolean> Condition = null;

			Int32 Block_Width = AllowedArea.Width / (ColumnsNecesary + 1);//Ex: width = 16, columns = 3 -> 16 / (3 + 1) = 4 \ 1x4 2x4 3x4 \
			Int32 Block_Height = AllowedArea.Height / (RowsNecesary + 1);

			List<Point> Codes = new List<Point>();

			switch (GroupFlowDirection)
			{
				case FlowDirection.TopDown:
				case FlowDirection.BottomUp:
					{
						// Middle_Rows is where the row walk starts and Middle_Columns where it
						// ends; they swap for BottomUp so the walk counts down with the matching
						// Condition.
						Middle_Rows = GroupFlowDirection == FlowDirection.TopDown ? 1 : RowsNecesary;
						Middle_Columns = GroupFlowDirection == FlowDirection.TopDown ? RowsNecesary : 1;

						IncrementDecrement = (Num) => { return GroupFlowDirection == FlowDirection.TopDown ? Num + 1 : Num - 1; };
						Condition = (Num1, Num2) => { return GroupFlowDirection == FlowDirection.TopDown ? Num1 <= Num2 : Num1 >= Num2; };

						for (Int32 J = 1; J <= ColumnsNecesary; J++)
						{
							Int32 i = Middle_Rows;

							while (Condition(i, Middle_Columns))
							{
								Point Cod = new Point(AllowedArea.Left + J * Block_Width, AllowedArea.Top + i * Block_Height);
								Codes.Add(Cod);

								i = IncrementDecrement(i);
							}
						}
					}
					break;
				case FlowDirection.LeftToRight:
				case FlowDirection.RightToLeft:
					// Here the same pair bounds the column walk, swapped for RightToLeft.
					Middle_Rows = GroupFlowDirection == FlowDirection.LeftToRight ? 1 : ColumnsNecesary;
					Middle_Columns = GroupFlowDirection == FlowDirection.LeftToRight ? ColumnsNecesary : 1;

					IncrementDecrement = (Num) => { return GroupFlowDirection == FlowDirection.LeftToRight ? Num + 1 : Num - 1; };
					Condition = (Num1, Num2) => { return GroupFlowDirection == FlowDirection.LeftToRight ? Num1 <= Num2 : Num1 >= Num2; };

					Int32 I = Middle_Rows;

					while (Condition(I, Middle_Columns))
					{
						for (Int32 J = 1; J <= RowsNecesary; J++)
						{
							Point Cod = new Point(AllowedArea.Left + I * Block_Width, AllowedArea.Top + J * Block_Height);
							Codes.Add(Cod);
						}

						I = IncrementDecrement(I);
					}
					break;
				default:
					break;
			}

			return Codes;
		}

		#endregion

		#region Events
		/// <summary>
		/// Docking can change the panel's size, so the layout runs again.
		/// </summary>
		protected override void OnDockChanged(EventArgs e)
		{
			base.OnDockChanged(e);

			this.RePosition();
		}
		#endregion

		#region ControlGroups

		/// <summary>
		/// Groups in the order added; RepositionCenter pairs the i-th group with the i-th center
		/// point.
		/// </summary>
		List<ControlGroup> GroupControls = new List<ControlGroup>();

		/// <summary>
		/// A run of controls with its own flow direction. ForceDirection, when not Unset, holds the
		/// direction chosen by the panel's layout and overrides Direction.
		/// </summary>
		public class ControlGroup
		{
			public FlowDirection Direction;
			public List<Control> Controls = new List<Control>();
			public AutoPosFlowDirection ForceDirection = AutoPosFlowDirection.Unset;

			public ControlGroup(FlowDirection Direction, params Control[] Controls)
			{
				this.Direction = Direction;
				this.Controls.AddRange(Controls);
			}

			public ControlGroup(FlowDirection Direction, Control Control)
			{
				this.Direction = Direction;
				this.Controls.Add(Control);
			}

			/// <summary>
			/// Width in the direction chosen by precedence: the Direct argument, else
			/// ForceDirection, else Direction. A row sums the widths and a column takes the widest;
			/// an empty Controls list makes Max throw InvalidOperationException.
			/// </summary>
			public Int32 TotalWidth(AutoPosFlowDirection Direct = AutoPosFlowDirection.Unset)
			{
				FlowDirection Current = Direction;
				if (ForceDirection != AutoPosFlowDirection.Unset)
					Current = (FlowDirection)ForceDirection;

				if (Direct != AutoPosFlowDirection.Unset)
					Current = (FlowDirection)Direct;

				switch (Current)
				{
					case FlowDirection.LeftToRight:
					case FlowDirection.RightToLeft:
						return Controls.Sum(x => x.Width);
					case FlowDirection.TopDown:
					case FlowDirection.BottomUp:
						return Controls.Max(x => x.Width);
					default:
						break;
				}

				return Controls.Max(x => x.Width);
			}

			/// <summary>
			/// Height counterpart of TotalWidth: a row takes the tallest control, and a column sums
			/// the heights.
			/// </summary>
			public Int32 TotalHeight(AutoPosFlowDirection Direct = AutoPosFlowDirection.Unset)
			{
				FlowDirection Current = Direction;
				if (ForceDirection != AutoPosFlowDirection.Unset)
					Current = (FlowDirection)ForceDirection;

				if (Direct != AutoPosFlowDirection.Unset)
					Current = (FlowDirection)Direct;

				switch (Current)
				{
					case FlowDirection.LeftToRight:
					case FlowDirection.RightToLeft:
						return Controls.Max(x => x.Height);
					case FlowDirection.TopDown:
					case FlowDirection.BottomUp:
						return Controls.Sum(x => x.Height);
					default:
						break;
				}

				return Controls.Sum(x => x.Height);
			}
		}

		/// <summary>
		/// Controls go into base.Controls because this class's Controls property throws;
		/// SizeChanged is hooked so a child that changes size triggers a new layout.
		/// </summary>
		public void AddControlGroup(FlowDirection Flow, params Control[] Controls)
		{
			ControlGroup G = new ControlGroup(Flow, Controls);

			GroupControls.Add(G);

			foreach (var c in G.Controls)
			{
				base.Controls.Add(c);
				c.SizeChanged += ResizeOnChildChanged;
			}

			RePosition();
		}
		public void AddControlGroup(FlowDirection Flow, Control Control)
		{
			ControlGroup G = new ControlGroup(Flow, Control);

			GroupControls.Add(G);

			base.Controls.Add(G.Controls[0]);

			G.Controls[0].SizeChanged += ResizeOnChildChanged;

			RePosition();
		}

		private void ResizeOnChildChanged(object sender, EventArgs e)
		{
			RePosition();
		}

		/// <summary>
		/// Removes every child from the panel and forgets all groups; with no groups left, a later
		/// RePosition returns early.
		/// </summary>
		public void ClearControls()
		{
			base.Controls.Clear();
			GroupControls.Clear();
		}

		/// <summary>
		/// The index follows the order of adding; an index out of range makes the List indexer
		/// throw ArgumentOutOfRangeException before anything is removed.
		/// </summary>
		public void RemoveControlGroup(Int32 index)
		{
			var G = GroupControls[index];

			foreach (var c in G.Controls)
			{
				base.Controls.Remove(c);
			}

			GroupControls.Remove(G);

			RePosition();
		}

		public void RemoveControlGroup(ControlGroup Group)
		{
			foreach (var c in Group.Controls)
			{
				base.Controls.Remove(c);
			}

			GroupControls.Remove(Group);

			RePosition();
		}
		#endregion ControlGroups

		#region overrides

		/// <summary>
		/// A size change alters the layout rectangle, so every group is placed again.
		/// </summary>
		protected override void OnResize(EventArgs eventargs)
		{
			base.OnResize(eventargs);

			RePosition();
		}

		/// <summary>
		/// Showing the panel runs the layout; hiding it parks the children at the origin through
		/// RePosition.
		/// </summary>
		protected override void OnVisibleChanged(EventArgs e)
		{
			base.OnVisibleChanged(e);

			RePosition();
		}

		#endregion overrides
	}
}
