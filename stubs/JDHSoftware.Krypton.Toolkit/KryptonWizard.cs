// Stand-in for JDHSoftware.Krypton.Toolkit (not served): KryptonWizard and KryptonWizardPage, a page-by-page dialog body.
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using ComponentFactory.Krypton.Toolkit;

namespace JDHSoftware.Krypton.Toolkit.KryptonWizard
{
    public enum KryptonWizardPageStyle { Welcome, Custom, Finishing, Finish }

    public partial class KryptonWizardPage : KryptonPanel
    {
        public KryptonWizardPageStyle Style { get; set; } = KryptonWizardPageStyle.Custom;
        public string Title { get; set; } = "";
        public string Description { get; set; } = "";
    }

    public partial class KryptonWizardPageCollection : Collection<KryptonWizardPage>
    {
        public void AddRange(KryptonWizardPage[] pages) { foreach (KryptonWizardPage p in pages) Add(p); }
    }

    /// <summary>
    /// Shows one page at a time under a header (the page's Title and Description) above the Back,
    /// Next, Finish and Cancel buttons. Next and Back raise BeforeSwitchPages (cancellable) then
    /// AfterSwitchPages; Finish (on the last page) raises Finish; Cancel raises Cancel, or closes the form when unhandled.
    /// </summary>
    public partial class KryptonWizard : UserControl
    {
        public partial class BeforeSwitchPagesEventArgs : CancelEventArgs
        {
            public BeforeSwitchPagesEventArgs(int oldIndex, int newIndex) { OldIndex = oldIndex; NewIndex = newIndex; }
            public int OldIndex { get; }
            public int NewIndex { get; set; }
        }

        public partial class AfterSwitchPagesEventArgs : EventArgs
        {
            public AfterSwitchPagesEventArgs(int oldIndex, int newIndex) { OldIndex = oldIndex; NewIndex = newIndex; }
            public int OldIndex { get; }
            public int NewIndex { get; }
        }

        readonly Panel _header = new Panel { Dock = DockStyle.Top, Height = 58 };
        readonly FlowLayoutPanel _buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 40, FlowDirection = FlowDirection.RightToLeft, Padding = new Padding(6) };
        readonly Button _back = new Button { Text = "< Back", AutoSize = true };
        readonly Button _next = new Button { Text = "Next >", AutoSize = true };
        readonly Button _finish = new Button { Text = "Finish", AutoSize = true };
        readonly Button _cancel = new Button { Text = "Cancel", AutoSize = true };
        KryptonWizardPage _selected;

        public KryptonWizard()
        {
            _buttons.Controls.AddRange(new Control[] { _cancel, _finish, _next, _back });
            Controls.Add(_header);
            Controls.Add(_buttons);
            _header.Paint += PaintHeader;
            _back.Click += (s, e) => Back();
            _next.Click += (s, e) => Next();
            _finish.Click += (s, e) => Finish?.Invoke(this, EventArgs.Empty);
            // With no Cancel handler, Cancel closes the form the wizard sits on.
            _cancel.Click += (s, e) => { if (Cancel != null) Cancel(this, new CancelEventArgs()); else if (FindForm() is Form f) { if (f.Modal) f.DialogResult = DialogResult.Cancel; else f.Close(); } };
        }

        public event EventHandler<BeforeSwitchPagesEventArgs> BeforeSwitchPages;
        public event EventHandler<AfterSwitchPagesEventArgs> AfterSwitchPages;
        public event EventHandler Finish;
        public event CancelEventHandler Cancel;

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public KryptonWizardPageCollection Pages { get; } = new KryptonWizardPageCollection();

        public string NextText { get => _next.Text; set => _next.Text = value; }
        public string CancelText { get => _cancel.Text; set => _cancel.Text = value; }
        public bool BackEnabled { get => _back.Enabled; set => _back.Enabled = value; }
        public bool NextEnabled { get => _next.Enabled; set => _next.Enabled = value; }
        public Font HeaderFont { get; set; }
        public Font HeaderTitleFont { get; set; }
        public Image HeaderImage { get; set; }
        public Font WelcomeFont { get; set; }
        public Font WelcomeTitleFont { get; set; }
        public Image WelcomeImage { get; set; }

        public KryptonWizardPage SelectedPage
        {
            get => _selected;
            set { _selected = value; UpdatePages(); }
        }

        public int SelectedIndex => Pages.IndexOf(_selected);

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control is KryptonWizardPage p)
            {
                p.Dock = DockStyle.Fill;
                p.BringToFront();
                p.Visible = p == _selected;
            }
        }

        protected override void OnLoad(EventArgs e)
        {
            if (_selected == null && Pages.Count > 0) _selected = Pages[0];
            UpdatePages();
            base.OnLoad(e);
        }

        /// <summary>Goes to the next page, or raises Finish on the last one.</summary>
        public void Next()
        {
            int index = SelectedIndex;
            if (index >= Pages.Count - 1) { Finish?.Invoke(this, EventArgs.Empty); return; }
            SwitchTo(index, index + 1);
        }

        /// <summary>Gives the next page this title and description, then goes to it.</summary>
        public void Next(string title, string description)
        {
            int index = SelectedIndex;
            if (index + 1 < Pages.Count)
            {
                Pages[index + 1].Title = title;
                Pages[index + 1].Description = description;
            }
            Next();
        }

        public void Back()
        {
            int index = SelectedIndex;
            if (index > 0) SwitchTo(index, index - 1);
        }

        void SwitchTo(int oldIndex, int newIndex)
        {
            var before = new BeforeSwitchPagesEventArgs(oldIndex, newIndex);
            BeforeSwitchPages?.Invoke(this, before);
            if (before.Cancel || before.NewIndex < 0 || before.NewIndex >= Pages.Count) return;
            _selected = Pages[before.NewIndex];
            BackEnabled = before.NewIndex > 0;
            NextEnabled = true;
            UpdatePages();
            AfterSwitchPages?.Invoke(this, new AfterSwitchPagesEventArgs(oldIndex, before.NewIndex));
        }

        void UpdatePages()
        {
            foreach (KryptonWizardPage p in Pages)
            {
                if (p.Parent != this) Controls.Add(p);
                p.Visible = p == _selected;
            }
            bool last = SelectedIndex == Pages.Count - 1;
            _next.Visible = !last;
            _finish.Visible = last;
            _header.Invalidate();
        }

        void PaintHeader(object sender, PaintEventArgs e)
        {
            if (_selected == null) return;
            bool welcome = _selected.Style != KryptonWizardPageStyle.Custom;
            Image image = welcome ? WelcomeImage ?? HeaderImage : HeaderImage;
            int right = _header.Width - 6;
            if (image != null)
            {
                int h = Math.Min(image.Height, _header.Height - 8);
                int w = image.Height == 0 ? h : image.Width * h / image.Height;
                right -= w;
                e.Graphics.DrawImage(image, new Rectangle(right, 4, w, h));
            }
            Font titleFont = (welcome ? WelcomeTitleFont : HeaderTitleFont) ?? new Font(Font, FontStyle.Bold);
            Font font = (welcome ? WelcomeFont : HeaderFont) ?? Font;
            TextRenderer.DrawText(e.Graphics, _selected.Title, titleFont, new Rectangle(8, 6, right - 8, titleFont.Height + 2), ForeColor, TextFormatFlags.EndEllipsis);
            TextRenderer.DrawText(e.Graphics, _selected.Description, font, new Rectangle(16, 10 + titleFont.Height, right - 16, _header.Height - 12 - titleFont.Height), ForeColor, TextFormatFlags.WordBreak | TextFormatFlags.EndEllipsis);
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, _header.Height - 1, _header.Width, _header.Height - 1);
        }
    }
}
