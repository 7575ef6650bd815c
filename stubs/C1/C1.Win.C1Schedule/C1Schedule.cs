// Stand-in for ComponentOne C1.Win.C1Schedule (C1Schedule with its DataStorage, CalendarInfo,
// Settings, PrintInfo) and C1.C1Schedule (appointments, printing styles), written from 001's two
// production-schedule forms. Appointments come from the AppointmentStorage's data source through
// its field mappings (Subject, Body, Start, End, Location); the control draws them on a month
// grid (or a list of days for the day/week views) and raises BeforeAppointmentShow on
// double-click of an appointment, BeforeAppointmentCreate on double-click of free space and
// BeforeContextMenuShow on right-click. GetDateTimeAtPoint gives the day under a screen point.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using C1.C1Schedule;

namespace C1.C1Schedule
{
    public class Appointment
    {
        public string Subject { get; set; }
        public object Body { get; set; }
        public string Location { get; set; }
        public DateTime Start { get; set; }
        public DateTime End { get; set; }
        public object Tag { get; set; }
    }

    public class CancelAppointmentEventArgs : CancelEventArgs
    {
        public CancelAppointmentEventArgs(Appointment appointment) { Appointment = appointment; }
        public Appointment Appointment { get; }
    }

    public delegate void CancelAppointmentEventHandler(object sender, CancelAppointmentEventArgs e);
}

namespace C1.C1Schedule.Printing
{
    public enum PrintContextType { DateRange, Appointment }

    public class PrintStyle
    {
        public string StyleName { get; set; }
        public string StyleSource { get; set; }
        public string Description { get; set; }
        public Image PreviewImage { get; set; }
        public PrintContextType Context { get; set; }
    }
}

namespace C1.Win.C1Schedule.UI
{
    public enum VisualStyle { Custom, System, Office2007Blue, Office2007Silver, Office2007Black, Office2010Blue, Office2010Silver, Office2010Black }
}

namespace C1.Win.C1Schedule
{
    public enum ScheduleViewEnum { DayView, WorkWeekView, WeekView, MonthView, TimeLineView }

    [Flags]
    public enum EditOptions { None = 0, AllowDrag = 1, AllowResize = 2, AllowInPlaceEdit = 4, AllowAppointmentCreate = 8, AllowAppointmentEdit = 16 }

    public class BeforeContextMenuShowEventArgs : CancelEventArgs
    {
        public BeforeContextMenuShowEventArgs(Appointment appointment) { Appointment = appointment; }
        public Appointment Appointment { get; }
    }

    public delegate void BeforeContextMenuShowEventHandler(object sender, BeforeContextMenuShowEventArgs e);

    public class MappingInfo
    {
        public string MappingName { get; set; }
    }

    public class AppointmentMappings
    {
        public MappingInfo Subject { get; } = new MappingInfo();
        public MappingInfo Body { get; } = new MappingInfo();
        public MappingInfo Start { get; } = new MappingInfo();
        public MappingInfo End { get; } = new MappingInfo();
        public MappingInfo Location { get; } = new MappingInfo();
    }

    /// <summary>A storage bound to a data source (table or DataSet + DataMember).</summary>
    public class BaseStorage : ISupportInitialize
    {
        public object DataSource { get; set; }
        public string DataMember { get; set; }
        public void BeginInit() { }
        public void EndInit() { }

        internal DataTable Table =>
            DataSource is DataSet ds ? (string.IsNullOrEmpty(DataMember) ? (ds.Tables.Count > 0 ? ds.Tables[0] : null) : ds.Tables[DataMember])
            : DataSource is DataView dv ? dv.Table
            : DataSource as DataTable;
    }

    public class AppointmentStorage : BaseStorage
    {
        public AppointmentMappings Mappings { get; } = new AppointmentMappings();

        internal List<Appointment> Read()
        {
            var list = new List<Appointment>();
            var t = Table;
            if (t == null) return list;
            object Get(DataRow r, MappingInfo m) => string.IsNullOrEmpty(m.MappingName) || !t.Columns.Contains(m.MappingName) || r[m.MappingName] is DBNull ? null : r[m.MappingName];
            foreach (DataRow r in t.Rows)
            {
                if (r.RowState == DataRowState.Deleted) continue;
                var start = Get(r, Mappings.Start);
                if (!(start is DateTime s)) continue;
                var end = Get(r, Mappings.End) is DateTime e ? e : s;
                list.Add(new Appointment
                {
                    Subject = Convert.ToString(Get(r, Mappings.Subject), CultureInfo.CurrentCulture),
                    Body = Get(r, Mappings.Body),
                    Location = Convert.ToString(Get(r, Mappings.Location), CultureInfo.CurrentCulture),
                    Start = s, End = end < s ? s : end, Tag = r
                });
            }
            return list.OrderBy(a => a.Start).ToList();
        }
    }

    public class DataStorage
    {
        public AppointmentStorage AppointmentStorage { get; } = new AppointmentStorage();
        public BaseStorage CategoryStorage { get; } = new BaseStorage();
        public BaseStorage ContactStorage { get; } = new BaseStorage();
        public BaseStorage LabelStorage { get; } = new BaseStorage();
        public BaseStorage OwnerStorage { get; } = new BaseStorage();
        public BaseStorage ResourceStorage { get; } = new BaseStorage();
        public BaseStorage StatusStorage { get; } = new BaseStorage();
    }

    public class CalendarInfo
    {
        public CultureInfo CultureInfo { get; set; } = CultureInfo.CurrentCulture;
        public string DateFormatString { get; set; } = "d";
        public TimeSpan StartDayTime { get; set; } = TimeSpan.FromHours(8);
        public TimeSpan EndDayTime { get; set; } = TimeSpan.FromHours(17);
        public TimeSpan TimeScale { get; set; } = TimeSpan.FromMinutes(30);
        public DayOfWeek WeekStart { get; set; } = DayOfWeek.Sunday;
        public List<DayOfWeek> WorkDays { get; } = new List<DayOfWeek>();
        public DateTime FirstDate { get; set; } = DateTime.MinValue;
        public DateTime LastDate { get; set; } = DateTime.MaxValue;
    }

    public class ScheduleSettings
    {
        public bool AllowContactsEditing { get; set; } = true;
        public bool AllowContactsMultiSelection { get; set; } = true;
        public bool SetReminder { get; set; } = true;
    }

    public class PrintInfo
    {
        public List<C1.C1Schedule.Printing.PrintStyle> PrintStyles { get; } = new List<C1.C1Schedule.Printing.PrintStyle>();
    }

    public class ScheduleTheme
    {
        public string XmlDefinition { get; set; }
    }

    public class C1Schedule : Control, ISupportInitialize
    {
        private List<Appointment> _appointments = new List<Appointment>();
        private readonly List<(Rectangle rect, Appointment app)> _appRects = new List<(Rectangle, Appointment)>();
        private readonly List<(Rectangle rect, DateTime day)> _dayRects = new List<(Rectangle, DateTime)>();
        private DateTime _month = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1);

        public C1Schedule()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
            BackColor = SystemColors.Window;
        }

        public DataStorage DataStorage { get; } = new DataStorage();
        public CalendarInfo CalendarInfo { get; } = new CalendarInfo();
        public ScheduleSettings Settings { get; } = new ScheduleSettings();
        public PrintInfo PrintInfo { get; } = new PrintInfo();
        public ScheduleTheme Theme { get; } = new ScheduleTheme();
        /// <summary>
        /// EditOptions is only stored in this stub: appointments cannot be dragged, resized or
        /// edited in place, as C1Schedule allows when those flags are set.
        /// </summary>
        public EditOptions EditOptions { get; set; }
        public int GroupPageSize { get; set; }
        public bool ShowAllDayArea { get; set; }
        public bool ShowContextMenu { get; set; } = true;
        public bool ShowReminderForm { get; set; }
        /// <summary>
        /// ViewType is only stored. OnPaint always draws the six-week month grid, whereas
        /// C1Schedule switches between day, work week, week, month and timeline views by this
        /// value.
        /// </summary>
        public ScheduleViewEnum ViewType { get; set; } = ScheduleViewEnum.MonthView;
        public UI.VisualStyle VisualStyle { get; set; }

        public event CancelAppointmentEventHandler BeforeAppointmentShow;
        public event CancelEventHandler BeforeAppointmentCreate;
        public event BeforeContextMenuShowEventHandler BeforeContextMenuShow;

        /// <summary>Re-reads the appointments and redraws.</summary>
        public override void Refresh()
        {
            _appointments = DataStorage.AppointmentStorage.Read();
            base.Refresh();
        }

        /// <summary>The day (at the start of the working day) under a screen point.</summary>
        public DateTime GetDateTimeAtPoint(Point screenPoint)
        {
            var p = PointToClient(screenPoint);
            foreach (var (rect, day) in _dayRects)
                if (rect.Contains(p)) return day.Add(CalendarInfo.StartDayTime);
            return DateTime.Today.Add(CalendarInfo.StartDayTime);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            _appRects.Clear();
            _dayRects.Clear();
            var g = e.Graphics;
            var culture = CalendarInfo.CultureInfo ?? CultureInfo.CurrentCulture;
            int header = Font.Height + 6;
            var title = _month.ToString("MMMM yyyy", culture);
            TextRenderer.DrawText(g, "<", Font, new Rectangle(0, 0, 24, header), ForeColor);
            TextRenderer.DrawText(g, ">", Font, new Rectangle(Width - 24, 0, 24, header), ForeColor);
            TextRenderer.DrawText(g, title, new Font(Font, FontStyle.Bold), new Rectangle(0, 0, Width, header), ForeColor, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
            var first = _month;
            int offset = ((int)first.DayOfWeek - (int)CalendarInfo.WeekStart + 7) % 7;
            var start = first.AddDays(-offset);
            int cw = Math.Max(1, Width / 7), ch = Math.Max(1, (Height - header) / 6);
            for (int i = 0; i < 42; i++)
            {
                var day = start.AddDays(i);
                var rc = new Rectangle(i % 7 * cw, header + i / 7 * ch, cw, ch);
                _dayRects.Add((rc, day));
                var back = day.Month != _month.Month ? SystemColors.Control : CalendarInfo.WorkDays.Count > 0 && !CalendarInfo.WorkDays.Contains(day.DayOfWeek) ? Color.FromArgb(245, 245, 245) : BackColor;
                using (var b = new SolidBrush(back)) g.FillRectangle(b, rc);
                g.DrawRectangle(SystemPens.ControlDark, rc);
                TextRenderer.DrawText(g, day.Day.ToString(culture), Font, new Rectangle(rc.X + 2, rc.Y + 1, rc.Width - 4, Font.Height), day.Date == DateTime.Today ? Color.Red : ForeColor, TextFormatFlags.Right);
                int y = rc.Y + Font.Height + 2;
                foreach (var a in _appointments.Where(a => a.Start.Date <= day && a.End.Date >= day))
                {
                    if (y + Font.Height > rc.Bottom) break;
                    var ar = new Rectangle(rc.X + 2, y, rc.Width - 4, Font.Height);
                    g.FillRectangle(Brushes.LightSteelBlue, ar);
                    TextRenderer.DrawText(g, a.Subject, Font, ar, Color.Black, TextFormatFlags.EndEllipsis | TextFormatFlags.SingleLine);
                    _appRects.Add((ar, a));
                    y += Font.Height + 1;
                }
            }
        }

        private Appointment AppointmentAt(Point p) => _appRects.FirstOrDefault(t => t.rect.Contains(p)).app;

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            int header = Font.Height + 6;
            if (e.Button == MouseButtons.Left && e.Y < header)
            {
                if (e.X < 24) { _month = _month.AddMonths(-1); Invalidate(); }
                else if (e.X > Width - 24) { _month = _month.AddMonths(1); Invalidate(); }
            }
            else if (e.Button == MouseButtons.Right)
            {
                var ce = new BeforeContextMenuShowEventArgs(AppointmentAt(e.Location));
                BeforeContextMenuShow?.Invoke(this, ce);
                // Only a ContextMenuStrip set on the control is shown, and nothing appears when
                // there is none, whereas C1Schedule brings its own context menu.
                if (!ce.Cancel && ShowContextMenu) ContextMenuStrip?.Show(this, e.Location);
            }
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            var app = AppointmentAt(e.Location);
            if (app != null)
            {
                var ae = new CancelAppointmentEventArgs(app);
                BeforeAppointmentShow?.Invoke(this, ae);
                if (!ae.Cancel)
                    MessageBox.Show(this, $"{app.Subject}\n{app.Start:g} - {app.End:g}\n{app.Location}\n{app.Body}", "Appointment");
                return;
            }
            var ce = new CancelEventArgs();
            // If this event is not cancelled, nothing further happens in the stub and no
            // appointment is added, whereas C1Schedule goes on to open a dialog for a new
            // appointment.
            BeforeAppointmentCreate?.Invoke(this, ce);
        }

        public void BeginInit() { }
        public void EndInit() { Refresh(); }
    }
}
