// Stand-in for the Air ActiveX gauge (a third-party renderer that AxAir hosts). Where ActiveX can't
// be created (Mono), AirHost hands this object to AxAir as its ocx: it keeps every property that AxAir
// forwards and gives it back, and paints the gauge plainly (a compass needle for Value, a horizon
// for AHPitch/AHRoll) on the parent control, inside AxAir's bounds.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace AxAIRLib {

    /// <summary>
    /// Keeps every property it is given, but draws only from Value, AHPitch and AHRoll, and only
    /// their setters repaint. A setter invalidates the host's rectangle on its parent. The parent's
    /// Paint handler then draws, clipped to host.Bounds, one of two pictures. Once AHPitch or
    /// AHRoll has been set it always draws a horizon. Otherwise it draws a compass dial with a red
    /// needle and the floor of the heading modulo 360. Moving or resizing the host repaints the
    /// whole parent. The Paint handler is hooked only if the host already has a parent when this
    /// object is built.
    /// </summary>
    internal class AirGauge : AIRLib._DAir {

        private Control host;

        private double heading;

        private double pitch;

        private double roll;

        private bool horizon;

        public AirGauge(Control host) {
            this.host = host;
            if (host.Parent != null) {
                host.Parent.Paint += new PaintEventHandler(ParentPaint);
            }
            host.SizeChanged += new EventHandler(HostBoundsChanged);
            host.LocationChanged += new EventHandler(HostBoundsChanged);
        }

        public double Value {
            get { return heading; }
            set { heading = value; Redraw(); }
        }

        public double AHPitch {
            get { return pitch; }
            set { pitch = value; horizon = true; Redraw(); }
        }

        public double AHRoll {
            get { return roll; }
            set { roll = value; horizon = true; Redraw(); }
        }

        public bool Enabled { get; set; }
        public stdole.StdPicture BackPicture { get; set; }
        public stdole.StdFont Font { get; set; }
        public short Fonts { get; set; }
        public AIRLib.enumBevelStyle BevelInner { get; set; }
        public AIRLib.enumBevelStyle BevelOuter { get; set; }
        public short BevelWidth { get; set; }
        public short BorderWidth { get; set; }
        public AIRLib.enumAlignStyle OutlineAlign { get; set; }
        public uint OutlineColor { get; set; }
        public string OutlineTitle { get; set; }
        public short OutlineWidth { get; set; }
        public double HeadingIndicator { get; set; }
        public double CompassHeading { get; set; }
        public AIRLib.enumFrameStyle FrameStyle { get; set; }
        public uint FrameColor { get; set; }
        public string FrameShape { get; set; }
        public double FrameLeft { get; set; }
        public double FrameTop { get; set; }
        public double FrameRight { get; set; }
        public double FrameBottom { get; set; }
        public stdole.StdPicture FramePicture { get; set; }
        public AIRLib.enumOdometerStyle AltBarometerStyle { get; set; }
        public AIRLib.enumOdometerStyle AltThousandStyle { get; set; }
        public double AltBarometer { get; set; }
        public double Altitude { get; set; }
        public string Caption { get; set; }
        public short Captions { get; set; }
        public double CaptionX { get; set; }
        public double CaptionY { get; set; }
        public short CaptionFontID { get; set; }
        public uint CaptionColor { get; set; }
        public double Airspeed { get; set; }
        public double AirspeedVFE { get; set; }
        public double AirspeedVMax { get; set; }
        public double AirspeedVNE { get; set; }
        public double AirspeedVNO { get; set; }
        public double AirspeedVS0 { get; set; }
        public double AirspeedVS1 { get; set; }
        public uint BackColor { get; set; }
        public AIRLib.enumCompassStyle CompassStyle { get; set; }
        public AIRLib.enumAirDisplayMode DisplayMode { get; set; }
        public bool MouseControl { get; set; }
        public double AltBarometerX { get; set; }
        public double AltBarometerY { get; set; }
        public double AltThousandX { get; set; }
        public double AltThousandY { get; set; }
        public short AltBarometerFontID { get; set; }
        public short AltThousandFontID { get; set; }
        public double ClimbRate { get; set; }
        public double ClimbRateMax { get; set; }
        public uint TicColor { get; set; }
        public uint NeedleColor { get; set; }
        public bool HSICompass { get; set; }
        public double HSIBearing { get; set; }
        public double HSIHeading { get; set; }
        public double HSIGlideSlopeDelta { get; set; }
        public double HSIGlideSlopeDeviation { get; set; }
        public double HSICourseHeading { get; set; }
        public AIRLib.enumHSINavigationSource HSINavigationSource { get; set; }
        public double HSICourseDelta { get; set; }
        public double HSICourseDeviation { get; set; }
        public bool HSIBug { get; set; }
        public double HSIBugHeading { get; set; }
        public AIRLib.enumHSINavPointer HSINavPointer { get; set; }
        public uint HSIBearingColor { get; set; }
        public uint HSICourseColor { get; set; }
        public string HSINavMarker { get; set; }
        public uint HSIBugColor { get; set; }
        public AIRLib.enumCourseDisplay HSICourseDisplay { get; set; }
        public double HSIDistance { get; set; }
        public AIRLib.enumHSIDistanceDisplay HSIDistanceDisplay { get; set; }
        public double HSISpeed { get; set; }
        public double HSITime { get; set; }
        public AIRLib.enumHSITimeSpeedDisplay HSITimeSpeedDisplay { get; set; }
        public uint AHGroundColor { get; set; }
        public uint AHSkyColor { get; set; }
        public double AHPitchRange { get; set; }
        public double AHPitchScale { get; set; }
        public AIRLib.enumAHPitchStyle AHPitchStyle { get; set; }
        public double AHHeading { get; set; }
        public AIRLib.enumAHHeadingStyle AHHeadingStyle { get; set; }
        public bool AHBug { get; set; }
        public uint AHBugColor { get; set; }
        public double AHBugHeading { get; set; }
        public double AHHeadingScale { get; set; }
        public double AHHeadingOffset { get; set; }
        public AIRLib.enumAHReferenceStyle AHReferenceStyle { get; set; }
        public uint AHReferenceColor { get; set; }
        public double TCInclinometer { get; set; }
        public double TCTurn { get; set; }
        public double CIActCourse { get; set; }
        public double CIOrdCourse { get; set; }
        public double ADFBearing { get; set; }
        public double RMICompass { get; set; }
        public bool OBIArcFlag { get; set; }
        public bool OBIBackCourse { get; set; }
        public double OBICourse { get; set; }
        public double OBICourseDeviation { get; set; }
        public double OBIGlideSlope { get; set; }
        public bool OBIGSFlag { get; set; }
        public bool OBINAVFlag { get; set; }
        public AIRLib.enumOBIToFrom OBIToFrom { get; set; }
        public bool Outline { get; set; }
        public short CaptionID { get; set; }
        public short FontID { get; set; }
        public AIRLib.enumBufferStyle CaptionFlag { get; set; }
        public bool AutoRedraw { get; set; }
        public float FontSize { get; set; }
        public bool FontBold { get; set; }
        public bool FontItalic { get; set; }
        public bool FontStrikethru { get; set; }
        public bool FontUnderline { get; set; }
        public string FontName { get; set; }
        public double RMIBearing1 { get; set; }
        public double RMIBearing2 { get; set; }
        public AIRLib.enumHSINavPointer RMIBearingType1 { get; set; }
        public AIRLib.enumHSINavPointer RMIBearingType2 { get; set; }
        public uint RMIBearingColor1 { get; set; }
        public uint RMIBearingColor2 { get; set; }
        public string HeadingShape { get; set; }
        public uint AltBarometerColor { get; set; }
        public bool SingleBuffer { get; set; }
        public AIRLib.enumAHFlightDirector AHFlightDirector { get; set; }
        public double AHCuePitch { get; set; }
        public double AHCueRoll { get; set; }
        public uint AHFlightDirectorColor { get; set; }
        public bool FocusOutline { get; set; }
        public int hWnd { get; set; }
        public short _DisplayMode { get; set; }

        public void Redraw() {
            if (host.Parent != null) {
                host.Parent.Invalidate(host.Bounds);
            }
        }

        public void RedrawStatic() {
            Redraw();
        }

        /// <summary>
        /// Empty in this stub, whereas the ActiveX control opens its property pages here.
        /// </summary>
        public void ShowPropertyPage() {
        }

        /// <summary>
        /// Empty in this stub, whereas the ActiveX control shows its about box here.
        /// </summary>
        public void AboutBox() {
        }

        private void HostBoundsChanged(object sender, EventArgs e) {
            if (host.Parent != null) {
                host.Parent.Invalidate();
            }
        }

        private void ParentPaint(object sender, PaintEventArgs e) {
            Rectangle r = host.Bounds;
            if (!host.Visible || r.Width < 2 || r.Height < 2) {
                return;
            }
            Graphics g = e.Graphics;
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
            System.Drawing.Drawing2D.GraphicsState state = g.Save();
            g.SetClip(r);
            float cx = r.X + r.Width / 2f;
            float cy = r.Y + r.Height / 2f;
            float radius = Math.Min(r.Width, r.Height) / 2f - 2;
            g.TranslateTransform(cx, cy);
            if (horizon) {
                float perDegree = radius / 30f;
                g.FillRectangle(Brushes.SkyBlue, -r.Width, -r.Height, 2 * r.Width, 2 * r.Height);
                g.RotateTransform((float)-roll);
                g.FillRectangle(Brushes.SaddleBrown, -2 * r.Width, (float)pitch * perDegree, 4 * r.Width, 4 * r.Height);
                g.DrawLine(Pens.White, -2 * r.Width, (float)pitch * perDegree, 2 * r.Width, (float)pitch * perDegree);
                g.ResetTransform();
                g.TranslateTransform(cx, cy);
                using (Pen pen = new Pen(Color.Yellow, 3)) {
                    g.DrawLine(pen, -radius / 2, 0, -radius / 8, 0);
                    g.DrawLine(pen, radius / 8, 0, radius / 2, 0);
                    g.DrawEllipse(pen, -3, -3, 6, 6);
                }
            }
            else {
                g.FillEllipse(Brushes.Black, -radius, -radius, 2 * radius, 2 * radius);
                using (Font font = new Font(FontFamily.GenericSansSerif, Math.Max(radius / 8, 6))) {
                    string[] marks = { "N", "E", "S", "W" };
                    for (int i = 0; i < 4; i++) {
                        double a = i * Math.PI / 2;
                        SizeF size = g.MeasureString(marks[i], font);
                        g.DrawString(marks[i], font, Brushes.White, (float)(Math.Sin(a) * radius * 0.8) - size.Width / 2, (float)(-Math.Cos(a) * radius * 0.8) - size.Height / 2);
                    }
                    string text = ((int)Math.Floor(heading) % 360).ToString();
                    SizeF textSize = g.MeasureString(text, font);
                    g.DrawString(text, font, Brushes.White, -textSize.Width / 2, radius * 0.3f);
                }
                using (Pen pen = new Pen(Color.Red, 3)) {
                    double a = heading * Math.PI / 180;
                    g.DrawLine(pen, 0, 0, (float)(Math.Sin(a) * radius * 0.6), (float)(-Math.Cos(a) * radius * 0.6));
                }
                g.DrawEllipse(Pens.White, -radius, -radius, 2 * radius, 2 * radius);
            }
            g.Restore(state);
        }
    }
}
