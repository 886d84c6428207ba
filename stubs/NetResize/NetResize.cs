// Stand-in for Softgroup NetResize, a commercial layout component that is on no registry. It has the
// members the forms use and does the layout plainly: when the parent form resizes, its controls, and
// their fonts where allowed, follow the form's client size in proportion to their bounds and fonts at start.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Softgroup.NetResize {

    /// <summary>
    /// Licence details the program hands over at start. They are only kept.
    /// </summary>
    public static class License {

        public static string LicenseName { get; set; }

        public static string LicenseUser { get; set; }

        public static string LicenseKey { get; set; }
    }

    public class NetResize : Component, ISupportInitialize {

        /// <summary>
        /// A control's bounds and font size at scale 1, and what it had after the last layout.
        /// </summary>
        private class Item {
            public RectangleF Bounds;
            public Rectangle LastBounds;
            public Font Font;
            public float FontSize;
            public Font LastFont;
        }

        private readonly Dictionary<Control, Item> items = new Dictionary<Control, Item>();
        private readonly Dictionary<Control, bool> resizeControl = new Dictionary<Control, bool>();
        private readonly Dictionary<Control, bool> resizeFont = new Dictionary<Control, bool>();
        private Control parentControl;
        private bool initializing;
        private Size baseSize;
        private float scaleX = 1f;
        private float scaleY = 1f;
        private float fontScale = 1f;

        public event EventHandler BeforeFormResize;

        public event EventHandler AfterFormResize;

        public NetResize() {
            ResizeFont = true;
        }

        public NetResize(IContainer container) : this() {
            container.Add(this);
        }

        public bool AutoSaveLayout { get; set; }

        public bool DPIAutoResize { get; set; }

        public bool ResizeFont { get; set; }

        public Control ParentControl {
            get { return parentControl; }
            set {
                if (parentControl != null) parentControl.Resize -= ParentResize;
                parentControl = value;
                if (parentControl == null) return;
                parentControl.Resize += ParentResize;
                if (!initializing) Refresh();
            }
        }

        public void SetResizeControl(Control control, bool resize) {
            resizeControl[control] = resize;
        }

        public void SetResizeFont(Control control, bool resize) {
            resizeFont[control] = resize;
            if (!resize) control.Font = control.Font;
        }

        public void BeginInit() {
            initializing = true;
        }

        public void EndInit() {
            initializing = false;
            if (parentControl != null) Refresh();
        }

        /// <summary>
        /// Takes the present layout as the one the controls are scaled from.
        /// </summary>
        public void Refresh() {
            if (parentControl == null || parentControl.ClientSize.Width == 0 || parentControl.ClientSize.Height == 0) return;
            items.Clear();
            baseSize = parentControl.ClientSize;
            scaleX = scaleY = fontScale = 1f;
            Register(parentControl);
        }

        protected override void Dispose(bool disposing) {
            if (disposing) ParentControl = null;
            base.Dispose(disposing);
        }

        private void ParentResize(object sender, EventArgs e) {
            Size size = parentControl.ClientSize;
            // A minimised form has no layout: its client area is empty, or under Mono one pixel high (an MDI child's
            // icon), also once the Windows menu has set it back to Normal.
            if (initializing || baseSize.IsEmpty || size.Width <= 1 || size.Height <= 1) return;
            ContainerControl container = parentControl as ContainerControl;
            if (container != null && container.AutoScaleMode != AutoScaleMode.None && !container.AutoScaleDimensions.IsEmpty && container.AutoScaleDimensions != container.CurrentAutoScaleDimensions) {
                // The form scales its controls itself right after this, by this factor; the result becomes scale 1.
                float fx = container.CurrentAutoScaleDimensions.Width / container.AutoScaleDimensions.Width;
                float fy = container.CurrentAutoScaleDimensions.Height / container.AutoScaleDimensions.Height;
                foreach (Item item in items.Values) {
                    item.Bounds = new RectangleF(item.LastBounds.X * fx, item.LastBounds.Y * fy, item.LastBounds.Width * fx, item.LastBounds.Height * fy);
                    item.Font = item.LastFont;
                    item.FontSize = item.LastFont.Size;
                }
                baseSize = size;
                scaleX = scaleY = fontScale = 1f;
                return;
            }
            if (BeforeFormResize != null) BeforeFormResize(this, EventArgs.Empty);
            float sx = size.Width / (float)baseSize.Width;
            float sy = size.Height / (float)baseSize.Height;
            float fs = Math.Min(sx, sy);
            ScaleFonts(parentControl, fs);
            ScaleBounds(parentControl, sx, sy);
            scaleX = sx;
            scaleY = sy;
            fontScale = fs;
            if (AfterFormResize != null) AfterFormResize(this, EventArgs.Empty);
        }

        private bool Skipped(Control control) {
            bool resize;
            return control is MdiClient || control is Form || (resizeControl.TryGetValue(control, out resize) && !resize);
        }

        /// <summary>
        /// A control first met is taken at its present bounds and font, brought back to scale 1.
        /// </summary>
        private Item GetItem(Control control) {
            Item item;
            if (!items.TryGetValue(control, out item)) {
                item = new Item();
                item.LastBounds = control.Bounds;
                item.Bounds = new RectangleF(control.Left / scaleX, control.Top / scaleY, control.Width / scaleX, control.Height / scaleY);
                item.LastFont = item.Font = control.Font;
                item.FontSize = control.Font.Size / fontScale;
                items.Add(control, item);
            }
            return item;
        }

        private void Register(Control parent) {
            foreach (Control control in parent.Controls) {
                if (Skipped(control)) continue;
                GetItem(control);
                Register(control);
            }
        }

        /// <summary>
        /// Children first, so that a font a child inherits is read before its parent's font changes.
        /// </summary>
        private void ScaleFonts(Control parent, float scale) {
            foreach (Control control in parent.Controls) {
                if (Skipped(control)) continue;
                Item item = GetItem(control);
                ScaleFonts(control, scale);
                bool resize;
                if (!ResizeFont || control.Dock != DockStyle.None || (resizeFont.TryGetValue(control, out resize) && !resize)) continue;
                if (!control.Font.Equals(item.LastFont)) {
                    item.Font = control.Font;
                    item.FontSize = control.Font.Size / fontScale;
                }
                bool placed = control.Bounds == item.LastBounds;
                float size = Math.Max(1f, item.FontSize * scale);
                Font font = Math.Abs(size - item.Font.Size) < 0.05f ? item.Font : new Font(item.Font.FontFamily, size, item.Font.Style, item.Font.Unit, item.Font.GdiCharSet, item.Font.GdiVerticalFont);
                if (!font.Equals(control.Font)) control.Font = font;
                item.LastFont = control.Font;
                if (placed) item.LastBounds = control.Bounds;
            }
        }

        /// <summary>
        /// Parents first, so that anchoring inside a container is overruled by the scaled bounds.
        /// Bounds the program set since the last layout are taken as the control's new bounds, where
        /// anchoring has not moved the control.
        /// </summary>
        private void ScaleBounds(Control parent, float sx, float sy) {
            foreach (Control control in parent.Controls) {
                if (Skipped(control)) continue;
                Item item = GetItem(control);
                if (control.Dock == DockStyle.None && !(control is TabPage)) {
                    if (control.Bounds != item.LastBounds && control.Anchor == (AnchorStyles.Top | AnchorStyles.Left)) item.Bounds = new RectangleF(control.Left / scaleX, control.Top / scaleY, control.Width / scaleX, control.Height / scaleY);
                    control.SetBounds((int)Math.Round(item.Bounds.X * sx), (int)Math.Round(item.Bounds.Y * sy), (int)Math.Round(item.Bounds.Width * sx), (int)Math.Round(item.Bounds.Height * sy));
                    item.LastBounds = control.Bounds;
                }
                ScaleBounds(control, sx, sy);
            }
        }
    }
}
