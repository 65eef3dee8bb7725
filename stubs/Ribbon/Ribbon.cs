// Stand-in for the Office-style ribbon control the main window uses (namespace System.Windows.Forms:
// Ribbon, RibbonTab, RibbonPanel, RibbonButton, RibbonOrbMenuItem, RibbonDescriptionMenuItem,
// RibbonSeparator, RibbonCheckBox and the enums the designer sets), a third-party control that is not
// to be had. It keeps the control's object model, with the members the program calls, and shows it
// with plain WinForms parts: a tool strip with the orb ("File") menu, the quick-access buttons and the
// tab headers; under it the chosen tab's panels side by side, each with its buttons (picture and
// caption; large ones a column each, medium ones three to a column) over the panel's caption. A button
// with drop-down items has an arrow that opens them as a context menu; the orb opens the orb menu
// items. Clicking a button, menu entry or check box raises that item's Click; choosing a tab raises
// ActiveChanged on the tab left and on the tab chosen.
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;

namespace System.Windows.Forms
{
    public enum RibbonArrowDirection { Down, Right, Left }

    public enum RibbonButtonStyle { Normal, DropDown, DropDownListItem }

    public enum RibbonElementSizeMode { None, Compact, Medium, Large }

    public enum RibbonOrbStyle { Office_2007, Office_2010 }

    /// <summary>A list of ribbon parts that tells each part added where it belongs.</summary>
    public class RibbonPartCollection<T> : Collection<T> where T : RibbonPart
    {
        readonly RibbonPart owner;
        readonly Ribbon ribbon;

        internal RibbonPartCollection(RibbonPart owner) { this.owner = owner; }
        internal RibbonPartCollection(Ribbon ribbon) { this.ribbon = ribbon; }

        protected override void InsertItem(int index, T item)
        {
            base.InsertItem(index, item);
            item.OwnerPart = owner;
            item.OwnerRibbon = ribbon;
            item.Changed();
        }
    }

    public class RibbonItemCollection : RibbonPartCollection<RibbonItem>
    {
        internal RibbonItemCollection(RibbonPart owner) : base(owner) { }
        internal RibbonItemCollection(Ribbon ribbon) : base(ribbon) { }
    }

    /// <summary>Any part of a ribbon; a change to it redraws the ribbon it sits in.</summary>
    public abstract class RibbonPart : Component
    {
        internal RibbonPart OwnerPart;
        internal Ribbon OwnerRibbon;
        string text;

        public string Name { get; set; }
        public string Text { get { return text; } set { text = value; Changed(); } }

        internal Ribbon Ribbon { get { return OwnerRibbon ?? (OwnerPart == null ? null : OwnerPart.Ribbon); } }

        internal void Changed() { Ribbon?.Rebuild(); }
    }

    public abstract class RibbonItem : RibbonPart
    {
        public object Tag { get; set; }
        public string ToolTip { get; set; }
        /// <summary>A free string the program keeps with the item.</summary>
        public string Value { get; set; }

        public event EventHandler Click;

        public virtual void OnClick(EventArgs e) { Click?.Invoke(this, e); }
    }

    public class RibbonButton : RibbonItem
    {
        public RibbonButton() { DropDownItems = new RibbonItemCollection(this); }

        public Image Image { get; set; }
        public Image SmallImage { get; set; }
        public Image LargeImage { get; set; }
        public RibbonButtonStyle Style { get; set; }
        public RibbonElementSizeMode MaxSizeMode { get; set; }
        public RibbonElementSizeMode MinSizeMode { get; set; }
        public RibbonArrowDirection DropDownArrowDirection { get; set; }
        public RibbonItemCollection DropDownItems { get; private set; }
    }

    public class RibbonOrbMenuItem : RibbonButton { }

    public class RibbonDescriptionMenuItem : RibbonButton
    {
        public Rectangle DescriptionBounds { get; set; }
    }

    public class RibbonSeparator : RibbonItem { }

    public class RibbonCheckBox : RibbonItem
    {
        bool isChecked;

        public bool Checked
        {
            get { return isChecked; }
            set
            {
                if (isChecked == value) return;
                isChecked = value;
                CheckBoxCheckChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public event EventHandler CheckBoxCheckChanged;
    }

    public class RibbonPanel : RibbonPart
    {
        bool visible = true;

        public RibbonPanel() { Items = new RibbonItemCollection(this); }

        public RibbonItemCollection Items { get; private set; }
        public bool ButtonMoreVisible { get; set; }
        public bool Visible { get { return visible; } set { visible = value; Changed(); } }
    }

    public class RibbonTab : RibbonPart
    {
        public RibbonTab() { Panels = new RibbonPartCollection<RibbonPanel>(this); }

        public RibbonPartCollection<RibbonPanel> Panels { get; private set; }
        public bool Active { get; private set; }

        public event EventHandler ActiveChanged;

        internal void SetActive(bool active)
        {
            if (Active == active) return;
            Active = active;
            ActiveChanged?.Invoke(this, EventArgs.Empty);
        }
    }

    public class RibbonQuickAccessToolbar
    {
        internal RibbonQuickAccessToolbar(Ribbon ribbon) { Items = new RibbonItemCollection(ribbon); }

        public RibbonItemCollection Items { get; private set; }
    }

    /// <summary>The orb's menu; its items open from the orb button.</summary>
    public class RibbonOrbDropDown : Control
    {
        internal RibbonOrbDropDown(Ribbon ribbon) { MenuItems = new RibbonItemCollection(ribbon); }

        public int BorderRoundness { get; set; }
        public RibbonItemCollection MenuItems { get; private set; }
    }

    public class Ribbon : Control
    {
        readonly ToolStrip header = new ToolStrip { Dock = DockStyle.Top, GripStyle = ToolStripGripStyle.Hidden };
        readonly FlowLayoutPanel body = new FlowLayoutPanel { Dock = DockStyle.Fill, WrapContents = false, AutoScroll = true };
        readonly ToolTip tips = new ToolTip();
        readonly System.Collections.Generic.List<Component> shown = new System.Collections.Generic.List<Component>();
        bool minimized, rebuildPending;
        RibbonTab activeTab;

        public Ribbon()
        {
            Dock = DockStyle.Top;
            Tabs = new RibbonPartCollection<RibbonTab>(this);
            QuickAccessToolbar = new RibbonQuickAccessToolbar(this);
            OrbDropDown = new RibbonOrbDropDown(this);
            Controls.Add(body);
            Controls.Add(header);
        }

        public RibbonPartCollection<RibbonTab> Tabs { get; private set; }
        public RibbonQuickAccessToolbar QuickAccessToolbar { get; private set; }
        public RibbonOrbDropDown OrbDropDown { get; private set; }
        public RibbonOrbStyle OrbStyle { get; set; }
        public string OrbText { get; set; }
        public Font RibbonTabFont { get; set; }
        public int TabSpacing { get; set; }
        public bool Minimized { get { return minimized; } set { minimized = value; Rebuild(); } }

        /// <summary>The tab whose panels show; the first tab until another is chosen.</summary>
        public RibbonTab ActiveTab
        {
            get { return activeTab; }
            set
            {
                if (activeTab == value) return;
                RibbonTab left = activeTab;
                activeTab = value;
                left?.SetActive(false);
                activeTab?.SetActive(true);
                Rebuild();
            }
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            if (activeTab == null && Tabs.Count > 0) ActiveTab = Tabs[0];
            Rebuild();
        }

        /// <summary>Lays the ribbon out again once the current event is over (changes come in bursts).</summary>
        internal void Rebuild()
        {
            if (!IsHandleCreated || rebuildPending) return;
            rebuildPending = true;
            BeginInvoke((MethodInvoker)delegate { rebuildPending = false; Build(); });
        }

        void Build()
        {
            SuspendLayout();
            // What the last layout showed goes: tool strip items, panels and the lists of their buttons.
            foreach (Component old in shown.Concat(header.Items.Cast<Component>()).Concat(body.Controls.Cast<Component>()).ToList()) old.Dispose();
            shown.Clear();
            var orb = new ToolStripDropDownButton(OrbText) { ShowDropDownArrow = false, Font = new Font(Font, FontStyle.Bold) };
            orb.DropDown.Font = Font;
            AddMenuItems(orb.DropDownItems, OrbDropDown.MenuItems);
            header.Items.Add(orb);
            foreach (RibbonButton button in QuickAccessToolbar.Items.OfType<RibbonButton>())
                header.Items.Add(Entry(new ToolStripButton(), button, true));
            header.Items.Add(new ToolStripSeparator());
            foreach (RibbonTab tab in Tabs)
            {
                RibbonTab target = tab;
                var head = new ToolStripButton(tab.Text) { Checked = tab == activeTab, Margin = new Padding(TabSpacing, 1, TabSpacing, 2) };
                if (RibbonTabFont != null) head.Font = RibbonTabFont;
                head.Click += delegate { ActiveTab = target; };
                header.Items.Add(head);
            }

            body.Visible = !minimized;
            if (activeTab != null)
                foreach (RibbonPanel panel in activeTab.Panels.Where(p => p.Visible)) body.Controls.Add(PanelView(panel));
            ResumeLayout(true);
        }

        /// <summary>A panel: its items in columns (a large button fills a column, smaller ones stack three
        /// high, a separator stands alone) over the panel's caption.</summary>
        Control PanelView(RibbonPanel panel)
        {
            var caption = new Label { Text = panel.Text, Dock = DockStyle.Bottom, Height = 16, TextAlign = ContentAlignment.MiddleCenter, ForeColor = SystemColors.GrayText };
            var view = new Panel { Height = body.ClientSize.Height - SystemInformation.HorizontalScrollBarHeight - 4, BorderStyle = BorderStyle.FixedSingle, Margin = new Padding(2) };
            int area = view.Height - caption.Height - 4, x = 1, y = 0, column = 0;
            foreach (RibbonItem item in panel.Items)
            {
                Control part = ItemView(item, area);
                if (part == null) continue;
                if (y > 0 && y + part.Height > area) { x += column; y = 0; column = 0; }
                part.Location = new Point(x, y);
                view.Controls.Add(part);
                y += part.Height;
                column = Math.Max(column, part.Width);
            }
            view.Controls.Add(caption);
            view.Width = Math.Max(x + column, TextRenderer.MeasureText(panel.Text ?? "", caption.Font).Width) + 6;
            return view;
        }

        Control ItemView(RibbonItem item, int area)
        {
            var button = item as RibbonButton;
            var check = item as RibbonCheckBox;
            if (item is RibbonSeparator) return new Label { BorderStyle = BorderStyle.Fixed3D, Width = 2, Height = area };
            if (check != null)
            {
                var box = new CheckBox { Text = check.Text, Checked = check.Checked, AutoSize = true };
                box.CheckedChanged += delegate { check.Checked = box.Checked; check.OnClick(EventArgs.Empty); };
                return box;
            }
            if (button == null) return null;
            bool large = button.MaxSizeMode == RibbonElementSizeMode.None || button.MaxSizeMode == RibbonElementSizeMode.Large;
            bool list = button.DropDownItems.Count > 0;
            var main = new Button { FlatStyle = FlatStyle.Flat, Margin = Padding.Empty, Text = button.MaxSizeMode == RibbonElementSizeMode.Compact ? "" : button.Text,
                                    Image = large ? button.LargeImage ?? button.Image : button.SmallImage ?? button.Image };
            main.FlatAppearance.BorderSize = 0;
            main.TextImageRelation = large ? TextImageRelation.ImageAboveText : TextImageRelation.ImageBeforeText;
            main.TextAlign = large ? ContentAlignment.BottomCenter : ContentAlignment.MiddleLeft;
            main.ImageAlign = large ? ContentAlignment.TopCenter : ContentAlignment.MiddleLeft;
            int imageWidth = main.Image == null ? 0 : main.Image.Width;
            int textWidth = TextRenderer.MeasureText(main.Text, Font).Width;
            main.Size = large ? new Size(Math.Max(textWidth, imageWidth) + 12, area - 22)
                              : new Size(textWidth + imageWidth + 14, area / 3);
            tips.SetToolTip(main, button.ToolTip ?? button.Text);
            main.Click += delegate { button.OnClick(EventArgs.Empty); };
            if (!list) return main;
            // A button with a list: the button raises its own Click; the arrow beside or under it opens the list.
            var menu = new ContextMenuStrip();
            shown.Add(menu);
            AddMenuItems(menu.Items, button.DropDownItems);
            var arrow = new Button { FlatStyle = FlatStyle.Flat, Margin = Padding.Empty, Padding = Padding.Empty, Text = "\u25BE", Font = new Font(Font.FontFamily, 7f),
                                     Size = large ? new Size(main.Width, 22) : new Size(14, main.Height), Location = large ? new Point(0, main.Height) : new Point(main.Width, 0) };
            arrow.FlatAppearance.BorderSize = 0;
            arrow.Click += delegate { menu.Show(arrow, new Point(0, arrow.Height)); };
            var pair = new Panel { Size = large ? new Size(main.Width, area) : new Size(main.Width + 14, main.Height), Margin = Padding.Empty };
            pair.Controls.Add(main);
            pair.Controls.Add(arrow);
            return pair;
        }

        static void AddMenuItems(ToolStripItemCollection target, RibbonItemCollection items)
        {
            foreach (RibbonItem item in items)
            {
                var button = item as RibbonButton;
                if (item is RibbonSeparator) target.Add(new ToolStripSeparator());
                else if (button != null)
                {
                    var menuItem = Entry(new ToolStripMenuItem(), button, false);
                    AddMenuItems(menuItem.DropDownItems, button.DropDownItems);
                    target.Add(menuItem);
                }
            }
        }

        /// <summary>A tool strip or menu entry for a button: small picture and caption (the picture alone on
        /// the quick-access strip), its tip, and its Click.</summary>
        static T Entry<T>(T view, RibbonButton button, bool compact) where T : ToolStripItem
        {
            view.Text = string.IsNullOrEmpty(button.Text) ? button.ToolTip : button.Text;
            view.Image = button.SmallImage ?? button.Image;
            view.ImageScaling = ToolStripItemImageScaling.None;
            view.ToolTipText = button.ToolTip ?? button.Text;
            view.DisplayStyle = compact && view.Image != null ? ToolStripItemDisplayStyle.Image : ToolStripItemDisplayStyle.ImageAndText;
            view.Click += delegate { button.OnClick(EventArgs.Empty); };
            return view;
        }
    }
}
