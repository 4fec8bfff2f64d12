using System;
using System.Windows.Forms;

namespace tscore
{
    /// <summary>
    /// The window calls the forms make, done through Windows Forms itself (no native library):
    /// SendMessage hands the message to the window's default procedure.
    /// </summary>
    [Microsoft.VisualBasic.CompilerServices.StandardModule]
    public static class mdlWinApi
    {
        public static IntPtr SendMessage(IntPtr hWnd, int msg, IntPtr wParam, IntPtr lParam)
        {
            NativeWindow window = NativeWindow.FromHandle(hWnd);
            if (window == null)
                return IntPtr.Zero;
            Message m = Message.Create(hWnd, msg, wParam, lParam);
            window.DefWndProc(ref m);
            return m.Result;
        }

        public static int SendMessage(IntPtr hWnd, int msg, int wParam, string lParam)
        {
            IntPtr text = System.Runtime.InteropServices.Marshal.StringToHGlobalUni(lParam ?? "");
            try
            {
                return SendMessage(hWnd, msg, new IntPtr(wParam), text).ToInt32();
            }
            finally
            {
                System.Runtime.InteropServices.Marshal.FreeHGlobal(text);
            }
        }

        /// <summary>
        /// Natural order of two strings, ignoring case: runs of digits compare by their value, so
        /// "Orario 2" comes before "Orario 10". Negative, zero or positive like String.Compare.
        /// </summary>
        public static int StrCmpLogicalW(string x, string y)
        {
            x = x ?? "";
            y = y ?? "";
            int i = 0, j = 0;
            while (i < x.Length && j < y.Length)
            {
                if (char.IsDigit(x[i]) && char.IsDigit(y[j]))
                {
                    int si = i, sj = j;
                    while (i < x.Length && char.IsDigit(x[i])) i++;
                    while (j < y.Length && char.IsDigit(y[j])) j++;
                    string a = x.Substring(si, i - si).TrimStart('0');
                    string b = y.Substring(sj, j - sj).TrimStart('0');
                    if (a.Length != b.Length)
                        return a.Length < b.Length ? -1 : 1;
                    int c = string.CompareOrdinal(a, b);
                    if (c != 0)
                        return c < 0 ? -1 : 1;
                }
                else
                {
                    int c = string.Compare(x[i].ToString(), y[j].ToString(), StringComparison.CurrentCultureIgnoreCase);
                    if (c != 0)
                        return c < 0 ? -1 : 1;
                    i++;
                    j++;
                }
            }
            return (x.Length - i).CompareTo(y.Length - j);
        }
    }
}
