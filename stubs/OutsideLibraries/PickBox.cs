// Stand-in for PickBoxTest.PickBox, a small outside control helper (not served): once a control is wired, clicking it
// selects it and shows eight grab handles around it; dragging the control moves it inside its parent, dragging a
// handle resizes it.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace PickBoxTest
{
    public class PickBox
    {
        private const int HandleSize = 7;
        private const int MinimumSize = 8;
        private static readonly Cursor[] HandleCursors =
        {
            Cursors.SizeNWSE, Cursors.SizeNS, Cursors.SizeNESW, Cursors.SizeWE,
            Cursors.SizeNWSE, Cursors.SizeNS, Cursors.SizeNESW, Cursors.SizeWE
        };

        private readonly Label[] handles = new Label[8];
        private Control control;
        private Point dragStart;
        private Rectangle startBounds;
        private bool moving;
        private int resizing = -1;

        public PickBox()
        {
            for (int i = 0; i < handles.Length; i++)
            {
                var handle = new Label { Size = new Size(HandleSize, HandleSize), BackColor = Color.Black, Cursor = HandleCursors[i], Visible = false, Tag = i };
                handle.MouseDown += Handle_MouseDown;
                handle.MouseMove += Handle_MouseMove;
                handle.MouseUp += (s, e) => resizing = -1;
                handles[i] = handle;
            }
        }

        /// <summary>Lets the user select, move and resize the control with the mouse.</summary>
        public void WireControl(Control ctl)
        {
            control = ctl;
            ctl.Cursor = Cursors.SizeAll;
            ctl.MouseDown += Control_MouseDown;
            ctl.MouseMove += Control_MouseMove;
            ctl.MouseUp += (s, e) => moving = false;
            ctl.LocationChanged += (s, e) => PlaceHandles();
            ctl.SizeChanged += (s, e) => PlaceHandles();
            ctl.VisibleChanged += (s, e) => { if (!ctl.Visible) ShowHandles(false); };
            ctl.ParentChanged += (s, e) => ShowHandles(false);
        }

        private void Control_MouseDown(object sender, MouseEventArgs e)
        {
            if (e.Button != MouseButtons.Left) return;
            ShowHandles(true);
            moving = true;
            dragStart = Control.MousePosition;
            startBounds = control.Bounds;
        }

        private void Control_MouseMove(object sender, MouseEventArgs e)
        {
            if (!moving) return;
            var now = Control.MousePosition;
            var parent = control.Parent;
            int x = startBounds.X + now.X - dragStart.X, y = startBounds.Y + now.Y - dragStart.Y;
            if (parent != null)
            {
                x = Math.Max(0, Math.Min(x, parent.ClientSize.Width - control.Width));
                y = Math.Max(0, Math.Min(y, parent.ClientSize.Height - control.Height));
            }
            control.Location = new Point(x, y);
        }

        private void Handle_MouseDown(object sender, MouseEventArgs e)
        {
            if (e.Button != MouseButtons.Left) return;
            resizing = (int)((Control)sender).Tag;
            dragStart = Control.MousePosition;
            startBounds = control.Bounds;
        }

        private void Handle_MouseMove(object sender, MouseEventArgs e)
        {
            if (resizing < 0) return;
            var now = Control.MousePosition;
            int dx = now.X - dragStart.X, dy = now.Y - dragStart.Y;
            int left = startBounds.Left, top = startBounds.Top, right = startBounds.Right, bottom = startBounds.Bottom;
            // Handles run clockwise from the top left corner: 0 top left, 1 top, 2 top right, 3 right,
            // 4 bottom right, 5 bottom, 6 bottom left, 7 left.
            if (resizing == 0 || resizing == 6 || resizing == 7) left = Math.Min(left + dx, right - MinimumSize);
            if (resizing == 2 || resizing == 3 || resizing == 4) right = Math.Max(right + dx, left + MinimumSize);
            if (resizing == 0 || resizing == 1 || resizing == 2) top = Math.Min(top + dy, bottom - MinimumSize);
            if (resizing == 4 || resizing == 5 || resizing == 6) bottom = Math.Max(bottom + dy, top + MinimumSize);
            control.Bounds = Rectangle.FromLTRB(left, top, right, bottom);
        }

        private void ShowHandles(bool show)
        {
            foreach (var handle in handles)
            {
                if (show && handle.Parent != control.Parent)
                {
                    handle.Parent?.Controls.Remove(handle);
                    control.Parent?.Controls.Add(handle);
                }
                handle.Visible = show && control.Parent != null;
            }
            PlaceHandles();
        }

        private void PlaceHandles()
        {
            if (control == null) return;
            var b = control.Bounds;
            int h = HandleSize / 2;
            int[] xs = { b.Left - h, b.Left + b.Width / 2 - h, b.Right - h, b.Right - h, b.Right - h, b.Left + b.Width / 2 - h, b.Left - h, b.Left - h };
            int[] ys = { b.Top - h, b.Top - h, b.Top - h, b.Top + b.Height / 2 - h, b.Bottom - h, b.Bottom - h, b.Bottom - h, b.Top + b.Height / 2 - h };
            for (int i = 0; i < handles.Length; i++)
            {
                handles[i].Location = new Point(xs[i], ys[i]);
                if (handles[i].Visible) handles[i].BringToFront();
            }
        }
    }
}
