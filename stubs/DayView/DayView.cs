// Stand-in for Calendar.DayView (CodeProject "Calendar DayView" control): a small WinForms control
// that shows DaysToShow day columns of half-hour rows and the appointments its owner hands back
// through ResolveAppointments. Only the members Welvovik calls.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Calendar
{
    public class Appointment
    {
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }
        public string Title { get; set; } = "";
        public int Id { get; set; }
        public Color Color { get; set; } = Color.White;
        public Color BorderColor { get; set; } = Color.Blue;
    }

    public class NewAppointmentEventArgs : EventArgs
    {
        public NewAppointmentEventArgs(string title, DateTime start, DateTime end) { Title = title; StartDate = start; EndDate = end; }
        public string Title { get; }
        public DateTime StartDate { get; }
        public DateTime EndDate { get; }
    }

    public class AppointmentEventArgs : EventArgs
    {
        public AppointmentEventArgs(Appointment appointment) { Appointment = appointment; }
        public Appointment Appointment { get; }
    }

    public class ResolveAppointmentsEventArgs : EventArgs
    {
        public ResolveAppointmentsEventArgs(DateTime start, DateTime end) { StartDate = start; EndDate = end; }
        public DateTime StartDate { get; }
        public DateTime EndDate { get; }
        public List<Appointment> Appointments { get; set; } = new List<Appointment>();
    }

    public delegate void NewAppointmentEventHandler(object sender, NewAppointmentEventArgs args);
    public delegate void AppointmentEventHandler(object sender, AppointmentEventArgs e);
    public delegate void ResolveAppointmentsEventHandler(object sender, ResolveAppointmentsEventArgs args);

    public class DrawTool
    {
        public DayView DayView { get; set; }
    }

    public class DayView : Control
    {
        private DateTime startDate = DateTime.Today;
        private List<Appointment> shown = new List<Appointment>();
        private const int HeaderHeight = 20, HourLabelWidth = 40;

        public DayView()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint | ControlStyles.Selectable, true);
            BackColor = Color.White;
        }

        public event NewAppointmentEventHandler NewAppointment;
        public event AppointmentEventHandler AppoinmentMove;
        public event ResolveAppointmentsEventHandler ResolveAppointments;
        public event EventHandler SelectionChanged;

        public DateTime StartDate { get => startDate; set { startDate = value.Date; Invalidate(); } }
        public DateTime SelectionStart { get; set; }
        public DateTime SelectionEnd { get; set; }
        public int DaysToShow { get; set; } = 1;
        public int StartHour { get; set; } = 8;
        public int HalfHourHeight { get; set; } = 18;
        public bool AllowNew { get; set; } = true;
        public bool AllowInplaceEditing { get; set; } = true;
        /// <summary>
        /// ActiveTool is only stored; in the real DayView the active tool handles the mouse, while
        /// here OnMouseDown and OnMouseUp select and move appointments themselves.
        /// </summary>
        public DrawTool ActiveTool { get; set; }
        public Appointment SelectedAppointment { get; private set; }

        private float DayWidth => Math.Max(1f, (Width - HourLabelWidth) / (float)Math.Max(1, DaysToShow));

        public DateTime GetTimeAt(int x, int y)
        {
            int day = Math.Max(0, Math.Min(DaysToShow - 1, (int)((x - HourLabelWidth) / DayWidth)));
            int halves = Math.Max(0, Math.Min(47 - StartHour * 2, (y - HeaderHeight) / Math.Max(1, HalfHourHeight)));
            return startDate.AddDays(day).AddHours(StartHour).AddMinutes(30 * halves);
        }

        private RectangleF Bounds(Appointment a)
        {
            int day = (a.StartDate.Date - startDate).Days;
            float top = HeaderHeight + (float)((a.StartDate - a.StartDate.Date).TotalHours - StartHour) * 2 * HalfHourHeight;
            float h = Math.Max(HalfHourHeight, (float)(a.EndDate - a.StartDate).TotalHours * 2 * HalfHourHeight);
            return new RectangleF(HourLabelWidth + day * DayWidth + 2, top, DayWidth - 4, h);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            var g = e.Graphics;
            g.Clear(BackColor);
            var args = new ResolveAppointmentsEventArgs(startDate, startDate.AddDays(DaysToShow));
            ResolveAppointments?.Invoke(this, args);
            shown = args.Appointments ?? new List<Appointment>();
            using (var grid = new Pen(Color.LightGray))
            {
                for (int h = 0; HeaderHeight + h * HalfHourHeight < Height && StartHour * 2 + h < 48; h++)
                {
                    int y = HeaderHeight + h * HalfHourHeight;
                    g.DrawLine(grid, HourLabelWidth, y, Width, y);
                    if (h % 2 == 0) g.DrawString($"{StartHour + h / 2:00}:00", Font, Brushes.Gray, 2, y);
                }
                for (int d = 0; d < DaysToShow; d++)
                {
                    float x = HourLabelWidth + d * DayWidth;
                    g.DrawLine(grid, x, 0, x, Height);
                    g.DrawString(startDate.AddDays(d).ToString("ddd dd/MM"), Font, Brushes.Black, x + 2, 2);
                }
            }
            foreach (var a in shown)
            {
                var r = Bounds(a);
                using (var fill = new SolidBrush(a.Color))
                using (var border = new Pen(a == SelectedAppointment ? Color.Black : a.BorderColor, a == SelectedAppointment ? 2 : 1))
                {
                    g.FillRectangle(fill, r);
                    g.DrawRectangle(border, r.X, r.Y, r.Width, r.Height);
                    g.DrawString(a.Title, Font, Brushes.Black, r);
                }
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            Focus();
            SelectedAppointment = shown.FindLast(a => Bounds(a).Contains(e.Location));
            SelectionStart = GetTimeAt(e.X, e.Y);
            SelectionEnd = SelectionStart.AddMinutes(30);
            Invalidate();
            SelectionChanged?.Invoke(this, EventArgs.Empty);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            var a = SelectedAppointment;
            if (a == null) return;
            var t = GetTimeAt(e.X, e.Y);
            if (t == SelectionStart) return;
            var length = a.EndDate - a.StartDate;
            a.StartDate = a.StartDate + (t - SelectionStart);
            a.EndDate = a.StartDate + length;
            Invalidate();
            AppoinmentMove?.Invoke(this, new AppointmentEventArgs(a));
        }

        /// <summary>
        /// A single printable key raises NewAppointment at once with that character as the title
        /// and AllowInplaceEditing is not read; the real DayView opens an in-place editor and
        /// raises the event once editing ends.
        /// </summary>
        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            if (AllowNew && SelectedAppointment == null && !char.IsControl(e.KeyChar))
            {
                NewAppointment?.Invoke(this, new NewAppointmentEventArgs(e.KeyChar.ToString(), SelectionStart, SelectionEnd));
                Invalidate();
            }
        }
    }
}
