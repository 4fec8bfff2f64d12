using System.Drawing;
using System.Windows.Forms;

namespace tscore
{
    /// <summary>A borderless form that the user moves by dragging it or the controls given to ApplyMouseDrag.</summary>
    public class DraggableForm : Form
    {
        private Point dragStart;
        private bool dragging;

        public DraggableForm()
        {
            MouseDown += Drag_MouseDown;
            MouseMove += Drag_MouseMove;
            MouseUp += Drag_MouseUp;
        }

        public void ApplyMouseDrag(params Control[] controls)
        {
            foreach (var c in controls)
            {
                if (c == null)
                    continue;
                c.MouseDown += Drag_MouseDown;
                c.MouseMove += Drag_MouseMove;
                c.MouseUp += Drag_MouseUp;
            }
        }

        private void Drag_MouseDown(object sender, MouseEventArgs e)
        {
            if (e.Button != MouseButtons.Left)
                return;
            dragging = true;
            dragStart = Cursor.Position;
        }

        private void Drag_MouseMove(object sender, MouseEventArgs e)
        {
            if (!dragging)
                return;
            var now = Cursor.Position;
            Location = new Point(Location.X + now.X - dragStart.X, Location.Y + now.Y - dragStart.Y);
            dragStart = now;
        }

        private void Drag_MouseUp(object sender, MouseEventArgs e)
        {
            dragging = false;
        }
    }
}
