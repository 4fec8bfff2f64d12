/*
 * Turns a NumericUpDown into a time spinner that holds a whole number of minutes and shows it as
 * HH:MM in the inner edit box. Typing is filtered key by key against an hours:minutes pattern.
 * Enter, focus loss and the spin buttons parse the text back to minutes in ConvertTextToValue.
 * Setting Value runs ValidateValue through OnValueChanged to snap and clamp before WriteText
 * redraws the box. Int Minimum, Maximum, Increment and Value, all counted in minutes, shadow the
 * decimal members of the base class.
 */
using System;
using System.ComponentModel;
using System.Globalization;
using System.Windows.Forms;
using System.Text.RegularExpressions;

namespace ToolKit.Controls
{
	public class TimeUpDown : NumericUpDown
	{
		#region Properties
		[EditorBrowsable(EditorBrowsableState.Never)]
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Bindable(false)]
		public new int DecimalPlaces => 2;

		[EditorBrowsable(EditorBrowsableState.Always)]
		[Browsable(true)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[Bindable(true)]
		public new int Maximum { get; set; }

		[EditorBrowsable(EditorBrowsableState.Always)]
		[Browsable(true)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[Bindable(true)]
		public new int Minimum { get; set; }

		private int value;
		[EditorBrowsable(EditorBrowsableState.Always)]
		[Browsable(true)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[Bindable(true)]
		public new int Value
		{
			get
			{
				return value;
			}
			// OnValueChanged runs ValidateValue, so the field is snapped and clamped before it is
			// written to a binding and to the text box.
			set
			{
				this.value = value;
				OnValueChanged(new EventArgs());

				if (DataBindings["Value"] != null)
					DataBindings["Value"].WriteValue();

				textBox.Text = WriteText(this.value);
			}
		}

		private int increment;

		[EditorBrowsable(EditorBrowsableState.Always)]
		[Browsable(true)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[Bindable(true)]
		public new int Increment
		{
			get
			{
				return increment;
			}
			set
			{
				// A zero step is ignored, which keeps the % Increment in ValidateValue from
				// dividing by zero.
				if (value == 0)
					return;
				increment = value;
			}
		}

		[EditorBrowsable(EditorBrowsableState.Always)]
		[Browsable(true)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[Bindable(true)]
		public Boolean BlockToIncrement { get; set; }

		private TimeUpDownMode timeDisplayMode;

		[EditorBrowsable(EditorBrowsableState.Always)]
		[Browsable(true)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[Bindable(true)]
		public TimeUpDownMode TimeDisplayMode
		{
			get
			{
				return timeDisplayMode;
			}
			set
			{
				timeDisplayMode = value;
			}
		}

		[EditorBrowsable(EditorBrowsableState.Always)]
		[Browsable(true)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[Bindable(true)]
		public int Digits { get; set; }

		/// <summary>
		/// True only while UpButton or DownButton sets Value, making ValidateValue snap to the step
		/// even when BlockToIncrement is off.
		/// </summary>
		Boolean SetToIncrement = false;

		/// <summary>
		/// ConvertTextToValue builds its number with this culture separator, so decimal.TryParse,
		/// which reads the current culture, accepts it.
		/// </summary>
		String DecimalSeparator => NumberFormatInfo.CurrentInfo.NumberDecimalSeparator;

		private TextBox textBox;
		#endregion

		public TimeUpDown()
		{
			sub_new(TimeUpDownMode.Sixtieth, 15);
		}

		public TimeUpDown(TimeUpDownMode DisplayMode, Int32 IncMinutes)
		{
			sub_new(DisplayMode, IncMinutes);
		}

		void sub_new(TimeUpDownMode DisplayMode, Int32 IncMinutes)
		{
			// Controls[1] is taken to be the inner edit box. The cast throws if it is not a
			// TextBox, and the full type name check rejects any other TextBox (Mono names it
			// UpDownTextBox).
			textBox = (TextBox)Controls[1];
			if (textBox == null || textBox.GetType().FullName != "System.Windows.Forms.UpDownBase+UpDownEdit" && textBox.GetType().FullName != "System.Windows.Forms.UpDownBase+UpDownTextBox")
			{
				throw new ArgumentNullException(GetType().FullName + ": Can't get a reference to internal TextBox field.");
			}

			if (IncMinutes == 0)
				IncMinutes = 1;

			Increment = IncMinutes;

			this.TimeDisplayMode = TimeUpDownMode.Sixtieth;
			Minimum = 0;
			// Range 0 to 1440 minutes, which WriteText shows as 00:00 to 24:00.
			Maximum = 1440;

			BlockToIncrement = false;
			Digits = 4;
		}

		/// <summary>
		/// When snapping is on, rounds to a multiple of Increment: up when the remainder is at
		/// least 90% of the step, down otherwise; then clamps. With Increment 15 the cutoff is
		/// 13.5, so 74 becomes 75 and 70 becomes 60.
		/// </summary>
		private void ValidateValue()
		{
			int Mod = value % Increment;
			decimal max = Increment;
			max = (max / 10) * 9;

			if (Mod != 0)
				if (BlockToIncrement || SetToIncrement)
					if (Mod >= max)
						value = value - Mod + Increment;
					else
						value -= Mod;

			if (value > Maximum) value = Maximum;
			if (value < Minimum) value = Minimum;
		}

		/// <summary>
		/// Same rounding for a local value, but it clamps first and snaps second.
		/// </summary>
		private void ValidateValue(ref int Val)
		{
			if (Val > Maximum) Val = Maximum;
			if (Val < Minimum) Val = Minimum;

			int Mod = Val % Increment;
			decimal max = Increment;
			max = (max / 10) * 9;

			if (Mod != 0)
				if (BlockToIncrement || SetToIncrement)
					if (Mod >= max)
					{
						Val = Val - Mod + Increment;
						return;
					}
					else
					{
						Val = Val - Mod;
						return;
					}
		}

		/// <summary>
		/// Starts from the typed text rather than Value, so unsaved edits count: text 01:10 gives
		/// 70, plus 15 is 85, which snaps down to 75 and shows as 01:15.
		/// </summary>
		public override void UpButton()
		{
			Int32 val = ConvertTextToValue();
			this.SetToIncrement = true;
			Value = val + increment;
			textBox.Text = WriteText(Value);
			this.SetToIncrement = false;
		}

		public override void DownButton()
		{
			Int32 val = ConvertTextToValue();
			this.SetToIncrement = true;
			Value = val - increment;
			textBox.Text = WriteText(Value);
			this.SetToIncrement = false;
		}

		private Boolean FilterInput(String ToAdd)
		{
			String s = "";
			return FilterInput(ToAdd, out s);
		}

		/// <summary>
		/// Builds the text that would result from replacing the selection with ToAdd and turns ',',
		/// '.' and the culture separator into ':'. It accepts that text only as an optional '-', up
		/// to as many hour digits as Maximum/60 has (2 for 1440), an optional ':' and up to two
		/// minute digits.
		/// </summary>
		private Boolean FilterInput(String ToAdd, out String FinalString)
		{
			int Mp = (Maximum / 60).ToString().Length;
			Regex reg = new Regex(String.Format("^-?\\d{{0,{0}}}:?\\d{{0,{1}}}$", Mp.ToString(), 2));
			String start = textBox.Text.Substring(0, textBox.SelectionStart);
			String end = textBox.Text.Substring(textBox.SelectionStart + textBox.SelectionLength, (textBox.Text.Length - (textBox.SelectionStart + textBox.SelectionLength)));
			FinalString = start + ToAdd + end;
			FinalString = FinalString.Replace(',', ':').Replace('.', ':').Replace(DecimalSeparator[0], ':');
			return reg.Match(FinalString).Success;
		}

		protected override void OnTextBoxKeyDown(object source, KeyEventArgs e)
		{
			// Key value 13 commits the text as Value and suppresses the key so the edit box does
			// not receive it.
			if (e.KeyValue == (char)13)
			{
				Value = ConvertTextToValue();
				e.Handled = true;
				e.SuppressKeyPress = true;
			}

			base.OnTextBoxKeyDown(source, e);
		}

		protected override void OnTextBoxKeyPress(object source, KeyPressEventArgs e)
		{
			if (e.KeyChar == ':' || e.KeyChar == '.' || e.KeyChar == ',')
				e.KeyChar = ':';
			// Control keys pass through except paste and Return. Any other character is kept only
			// if the text it would produce still matches the FilterInput pattern.
			if (char.IsControl(e.KeyChar))
				if ((Int32)e.KeyChar == 22 && Clipboard.ContainsText())
				{
					String ClipboardString = "";
					e.Handled = true;
					if (FilterInput(Clipboard.GetText(), out ClipboardString))
					{
						textBox.Text = ClipboardString;
					}
				}
				else
					if ((Int32)e.KeyChar == (Int32)Keys.Return)
				{
					Value = ConvertTextToValue();
					e.Handled = true;
				}
				else
					e.Handled = false;
			else
		if (!FilterInput(e.KeyChar.ToString()))
				e.Handled = true;
		}

		/// <summary>
		/// Parses the box text as hours.minutes and returns total minutes, or the current value
		/// when the text does not parse.
		/// </summary>
		private Int32 ConvertTextToValue()
		{
			String RawValue = textBox.Text;
			String Writable = "";
			Boolean Negative = false;
			Boolean HasColon = RawValue.IndexOf(':') >= 0;

			// Keeps a leading '-' and the digits, and inserts the separator at the ':' if there is
			// one: "09:30" gives "09.30", "100:00" gives "100.00". Without one, the input is
			// expected in zero-padded form and the separator goes before the last two characters.
			for (Int32 i = 0; RawValue.Length > i; i++)
			{
				if (i == 0 && RawValue[i] == '-')
				{
					Negative = true;
					Writable += RawValue[i].ToString();
					continue;
				}

				// With Digits 4, "0930" gets the separator at index 2 and "-0930" at index 3,
				// giving "09.30" and "-09.30".
				if (HasColon ? RawValue[i] == ':' : Negative && i == (Digits - 1) || !Negative && i == (Digits - 2))
					Writable += DecimalSeparator;

				if (char.IsDigit(RawValue[i]))
					Writable += RawValue[i].ToString();
			}
			decimal Result = -1;
			if (decimal.TryParse(Writable, out Result))
			{
				// The whole part counts as hours and the hundredths as minutes, capped at .59:
				// 9.30 gives 9×60+30 = 570, and 1.75 gives 60+59 = 119.
				decimal Decimal = decimal.Remainder(Result, 1);
				var FirstNumber = (Result - Decimal).ToInt() * 60;
				if (Decimal > new decimal(0.59))
					Decimal = new decimal(0.59);
				var SecondNumber = (Decimal * new decimal(100)).ToInt();
				Int32 FinalValue = FirstNumber + SecondNumber;
				return FinalValue;
			}
			else
				return value;
		}

		/// <summary>
		/// Leaving the control commits whatever was typed.
		/// </summary>
		protected override void OnLeave(EventArgs e)
		{
			Value = ConvertTextToValue();
			base.OnLeave(e);
		}

		protected override void OnValueChanged(EventArgs e)
		{
			ValidateValue();
			base.OnValueChanged(e);
		}

		private String WriteText(Int32 Val)
		{
			// Val/60 is already integer division, so Hours is whole hours: 75 gives "01:15", and
			// 1440 gives "24:00".
			Int32 Hours = (Int32)Math.Floor((double)(Val / 60));
			Int32 Minutes = Val % 60;

			return Hours.ToString().PadLeft(2, '0') + ":" + Minutes.ToString().PadLeft(2, '0');
		}

		/// <summary>
		/// The base class calls this to refresh the text. Here the current text is reparsed,
		/// clamped and snapped into a local without touching Value, then redrawn. textBox is null
		/// until sub_new has run, so earlier calls do nothing.
		/// </summary>
		protected override void UpdateEditText()
		{
			if (textBox != null)
			{
				Int32 FinalVal = ConvertTextToValue();
				ValidateValue(ref FinalVal);

				textBox.Text = WriteText(FinalVal);
			}
		}
	}
}
