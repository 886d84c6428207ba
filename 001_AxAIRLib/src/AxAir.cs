/*
 * Wraps a COM control, reached through the AIRLib._DAir interface, as a Windows Forms control so
 * that managed code can read and write its properties, call its methods and receive its events.
 * The base is constructed with the CLSID, and AttachInterfaces later stores the created COM object
 * in the ocx field. CreateSink then connects an AxAirEventMulticaster to the object's _DAirEvents
 * connection point. Almost every member forwards straight to ocx and throws
 * InvalidActiveXStateException while ocx is null, so these calls only work after the control has
 * been created and attached. Enabled, Font and BackColor fall back to the base class values
 * instead, and colours, pictures and fonts are converted between System.Drawing types and their
 * OLE forms on the way through. The internal RaiseOn methods are the only code here that fires the
 * managed events this class declares.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace AxAIRLib {

    /// <summary>
    /// The GUID in the Clsid attribute and the string passed to the base constructor name the same
    /// COM class and must stay identical. DefaultEvent makes Change the event the designer wires on
    /// double-click. DefaultProperty selects _DisplayMode, the DispId 0 member, in the property
    /// grid.
    /// </summary>
    [DesignTimeVisible(true)]
    [DefaultEvent("Change")]
    [AxHost.Clsid("{902703a3-6587-11cf-bc8b-207402c10627}")]
    [DefaultProperty("_DisplayMode")]
    public class AxAir : AirHost {

        /// <summary>
        /// Typed reference to the running COM object, null until AttachInterfaces succeeds. The
        /// null test in each forwarding member turns a call on an unattached control into
        /// InvalidActiveXStateException rather than a NullReferenceException.
        /// </summary>
        private AIRLib._DAir ocx;

        /// <summary>
        /// Sink object created in CreateSink with this control as its argument and handed to the
        /// COM connection point; it lives as long as the connection does.
        /// </summary>
        private AxAirEventMulticaster eventMulticaster;

        /// <summary>
        /// Connection registration made in CreateSink and undone by DetachSink; it stays null if
        /// CreateSink threw before assigning it.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;

        /// <summary>
        /// Fired only by RaiseOnChange; as the class's DefaultEvent it is the handler the designer
        /// creates on double-click.
        /// </summary>
        public event EventHandler Change;

        /// <summary>
        /// Fired only by RaiseOnTurn and carries plain EventArgs, so handlers must read any new
        /// state from the control's properties.
        /// </summary>
        public event EventHandler Turn;

        /// <summary>
        /// Separate from the inherited Control.Click event: handlers attached to Click are not
        /// called by RaiseOnClickEvent, and handlers here are not called by the base's Click.
        /// </summary>
        public event EventHandler ClickEvent;

        /// <summary>
        /// Fired only by RaiseOnDblClick and independent of the inherited DoubleClick event, so
        /// subscribers must choose the one they need.
        /// </summary>
        public event EventHandler DblClick;

        /// <summary>
        /// Uses the interop argument type _DAirEvents_KeyDownEvent rather than KeyEventArgs, and is
        /// independent of the inherited KeyDown event.
        /// </summary>
        public event _DAirEvents_KeyDownEventHandler KeyDownEvent;

        /// <summary>
        /// Independent of the inherited KeyPress event; the argument is the interop
        /// _DAirEvents_KeyPressEvent type, passed through unchanged by RaiseOnKeyPressEvent.
        /// </summary>
        public event _DAirEvents_KeyPressEventHandler KeyPressEvent;

        /// <summary>
        /// Counterpart of KeyDownEvent with its own interop argument type; handlers on the
        /// inherited KeyUp event are not called from here.
        /// </summary>
        public event _DAirEvents_KeyUpEventHandler KeyUpEvent;

        /// <summary>
        /// Mouse events are exposed with interop argument types, apart from the inherited
        /// MouseDown, MouseMove and MouseUp events.
        /// </summary>
        public event _DAirEvents_MouseDownEventHandler MouseDownEvent;

        /// <summary>
        /// Fired only through RaiseOnMouseMoveEvent, with the argument passed through unchanged, so
        /// any coordinates it holds are in whatever units the COM side supplies.
        /// </summary>
        public event _DAirEvents_MouseMoveEventHandler MouseMoveEvent;

        /// <summary>
        /// Last of the ten events; each has exactly one RaiseOn method below.
        /// </summary>
        public event _DAirEvents_MouseUpEventHandler MouseUpEvent;

        /// <summary>
        /// The GUID string is the same value as the Clsid attribute; the base uses it to identify
        /// the COM class to create.
        /// </summary>
        public AxAir() : base("902703a3-6587-11cf-bc8b-207402c10627") {
            // Registers AboutBox as the designer's About handler. AboutBox throws while ocx is
            // null, so invoking it before the control is attached raises
            // InvalidActiveXStateException.
            SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
        }

        /// <summary>
        /// -514 is the standard dispatch id for Enabled, so this overrides the inherited property
        /// instead of adding a new one. The base value and the COM value are kept in step, and
        /// reads never throw for a missing COM object.
        /// </summary>
        [DispId(-514)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(true)]
        public override bool Enabled {
            get {
                // Reads go to the COM object only when it is attached and PropsValid reports its
                // properties as usable; in every other case, including before attach, the base
                // value is returned.
                if (ocx != null && PropsValid()) {
                    return ocx.Enabled;
                }
                return base.Enabled;
            }
            set {
                // The base is set first and unconditionally, so a value set before attach is still
                // held by the base and reported by the getter's fallback; this setter does not
                // resend it to the COM object later.
                base.Enabled = value;
                if (ocx != null) {
                    ocx.Enabled = value;
                }
            }
        }

        /// <summary>
        /// DispId 1. The COM side stores a stdole.StdPicture; the AxHost helpers convert it to and
        /// from Image. Unlike Enabled there is no fallback: both accessors throw
        /// InvalidActiveXStateException while ocx is null.
        /// </summary>
        [DispId(1)]
        [ComAliasName("stdole.StdPicture")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Image BackPicture {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("BackPicture", ActiveXInvokeKind.PropertyGet);
                }
                // The conversion from the COM picture runs on every read, so repeated reads repeat
                // the conversion.
                return GetPictureFromIPicture(ocx.BackPicture);
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("BackPicture", ActiveXInvokeKind.PropertySet);
                }
                // The cast to stdole.StdPicture requires GetIPictureFromPicture to return an
                // object that implements that interop type.
                ocx.BackPicture = (stdole.StdPicture)GetIPictureFromPicture(value);
            }
        }

        /// <summary>
        /// -512 is the standard Font dispatch id. Like Enabled, the getter falls back to base.Font
        /// when the COM object is missing or PropsValid is false, and the setter updates the base
        /// before the COM object.
        /// </summary>
        [DispId(-512)]
        [ComAliasName("stdole.StdFont")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(true)]
        public override Font Font {
            get {
                if (ocx != null && PropsValid()) {
                    // GetFontFromIFont builds a managed Font from the COM object's font on each
                    // read, so a font changed on the COM side is seen here without any managed
                    // cache.
                    return GetFontFromIFont(ocx.Font);
                }
                return base.Font;
            }
            set {
                base.Font = value;
                if (ocx != null) {
                    // The cast requires GetIFontFromFont to return an object implementing
                    // stdole.StdFont. An exception here comes after base.Font has already changed,
                    // leaving base and COM values apart.
                    ocx.Font = (stdole.StdFont)GetIFontFromFont(value);
                }
            }
        }

        /// <summary>
        /// DispId 2; a short passed through with no range check in this wrapper, so any limits are
        /// left to the COM object.
        /// </summary>
        [DispId(2)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short Fonts {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("Fonts", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Fonts;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("Fonts", ActiveXInvokeKind.PropertySet);
                }
                ocx.Fonts = value;
            }
        }

        /// <summary>
        /// DispId 3; the AIRLib.enumBevelStyle value is forwarded unchanged. A number cast to the
        /// enum that is not a defined member is not rejected on this side.
        /// </summary>
        [DispId(3)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumBevelStyle BevelInner {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("BevelInner", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.BevelInner;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("BevelInner", ActiveXInvokeKind.PropertySet);
                }
                ocx.BevelInner = value;
            }
        }

        /// <summary>
        /// DispId 4; shares the enumBevelStyle type with BevelInner, but the two are separate COM
        /// properties and setting one leaves the other unchanged.
        /// </summary>
        [DispId(4)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumBevelStyle BevelOuter {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("BevelOuter", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.BevelOuter;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("BevelOuter", ActiveXInvokeKind.PropertySet);
                }
                ocx.BevelOuter = value;
            }
        }

        /// <summary>
        /// DispId 5; short value forwarded as is, with InvalidActiveXStateException on either
        /// accessor before attach.
        /// </summary>
        [DispId(5)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short BevelWidth {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("BevelWidth", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.BevelWidth;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("BevelWidth", ActiveXInvokeKind.PropertySet);
                }
                ocx.BevelWidth = value;
            }
        }

        /// <summary>
        /// DispId 6; another short passed straight through, with the same null-ocx rule as the
        /// other forwarding members.
        /// </summary>
        [DispId(6)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short BorderWidth {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("BorderWidth", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.BorderWidth;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("BorderWidth", ActiveXInvokeKind.PropertySet);
                }
                ocx.BorderWidth = value;
            }
        }

        /// <summary>
        /// DispId 7; AIRLib.enumAlignStyle value forwarded without conversion.
        /// </summary>
        [DispId(7)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumAlignStyle OutlineAlign {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OutlineAlign", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.OutlineAlign;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OutlineAlign", ActiveXInvokeKind.PropertySet);
                }
                ocx.OutlineAlign = value;
            }
        }

        /// <summary>
        /// DispId 8. The COM value is an OLE colour carried as a 32-bit unsigned number
        /// (ComAliasName System.UInt32). GetOleColorFromColor encodes red in the low byte, so
        /// Color.Red becomes 255 (0x000000FF), while system colours become 0x80000000 plus their
        /// system index, which the COM object must resolve itself.
        /// </summary>
        [DispId(8)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color OutlineColor {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OutlineColor", ActiveXInvokeKind.PropertyGet);
                }
                // GetColorFromOleColor reverses the encoding on read, so 0x000000FF comes back as
                // a red Color, though not necessarily the same named Color instance that was set.
                return GetColorFromOleColor(ocx.OutlineColor);
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OutlineColor", ActiveXInvokeKind.PropertySet);
                }
                ocx.OutlineColor = GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// DispId 9; string forwarded without conversion in either direction.
        /// </summary>
        [DispId(9)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string OutlineTitle {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OutlineTitle", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.OutlineTitle;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OutlineTitle", ActiveXInvokeKind.PropertySet);
                }
                ocx.OutlineTitle = value;
            }
        }

        /// <summary>
        /// DispId 10; short forwarded unchanged, grouped with the other Outline* members only by
        /// name.
        /// </summary>
        [DispId(10)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short OutlineWidth {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OutlineWidth", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.OutlineWidth;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OutlineWidth", ActiveXInvokeKind.PropertySet);
                }
                ocx.OutlineWidth = value;
            }
        }

        /// <summary>
        /// DispId 11; double forwarded without clamping or normalising, so a value such as 370
        /// reaches the COM object as 370.
        /// </summary>
        [DispId(11)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double HeadingIndicator {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HeadingIndicator", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HeadingIndicator;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HeadingIndicator", ActiveXInvokeKind.PropertySet);
                }
                ocx.HeadingIndicator = value;
            }
        }

        /// <summary>
        /// DispId 12; double passed through as given, with the same no-normalising rule as
        /// HeadingIndicator.
        /// </summary>
        [DispId(12)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double CompassHeading {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CompassHeading", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.CompassHeading;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CompassHeading", ActiveXInvokeKind.PropertySet);
                }
                ocx.CompassHeading = value;
            }
        }

        /// <summary>
        /// DispId 13; AIRLib.enumFrameStyle forwarded unchanged.
        /// </summary>
        [DispId(13)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumFrameStyle FrameStyle {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FrameStyle", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FrameStyle;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FrameStyle", ActiveXInvokeKind.PropertySet);
                }
                ocx.FrameStyle = value;
            }
        }

        /// <summary>
        /// DispId 14; OLE colour property converted with the same GetOleColorFromColor and
        /// GetColorFromOleColor pair as OutlineColor.
        /// </summary>
        [DispId(14)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color FrameColor {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FrameColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(ocx.FrameColor);
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FrameColor", ActiveXInvokeKind.PropertySet);
                }
                ocx.FrameColor = GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// DispId 15; string forwarded as is, with no parsing or validation in this wrapper.
        /// </summary>
        [DispId(15)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string FrameShape {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FrameShape", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FrameShape;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FrameShape", ActiveXInvokeKind.PropertySet);
                }
                ocx.FrameShape = value;
            }
        }

        /// <summary>
        /// DispId 16. FrameLeft, FrameTop, FrameRight and FrameBottom are four independent doubles,
        /// each sent as soon as it is set, so setting them one at a time shows the COM object every
        /// intermediate combination.
        /// </summary>
        [DispId(16)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double FrameLeft {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FrameLeft", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FrameLeft;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FrameLeft", ActiveXInvokeKind.PropertySet);
                }
                ocx.FrameLeft = value;
            }
        }

        /// <summary>
        /// DispId 17; the second of the four frame-edge doubles, forwarded alone.
        /// </summary>
        [DispId(17)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double FrameTop {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FrameTop", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FrameTop;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FrameTop", ActiveXInvokeKind.PropertySet);
                }
                ocx.FrameTop = value;
            }
        }

        /// <summary>
        /// DispId 18; third frame-edge double, with no check here that it exceeds FrameLeft.
        /// </summary>
        [DispId(18)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double FrameRight {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FrameRight", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FrameRight;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FrameRight", ActiveXInvokeKind.PropertySet);
                }
                ocx.FrameRight = value;
            }
        }

        /// <summary>
        /// DispId 19; last frame-edge double, with no check here against FrameTop.
        /// </summary>
        [DispId(19)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double FrameBottom {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FrameBottom", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FrameBottom;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FrameBottom", ActiveXInvokeKind.PropertySet);
                }
                ocx.FrameBottom = value;
            }
        }

        /// <summary>
        /// DispId 20; picture property handled like BackPicture, through the same Image to
        /// stdole.StdPicture conversion.
        /// </summary>
        [DispId(20)]
        [ComAliasName("stdole.StdPicture")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Image FramePicture {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FramePicture", ActiveXInvokeKind.PropertyGet);
                }
                return GetPictureFromIPicture(ocx.FramePicture);
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FramePicture", ActiveXInvokeKind.PropertySet);
                }
                // The cast needs the converted object to implement stdole.StdPicture, the same
                // requirement noted for BackPicture.
                ocx.FramePicture = (stdole.StdPicture)GetIPictureFromPicture(value);
            }
        }

        /// <summary>
        /// DispId 21; AIRLib.enumOdometerStyle forwarded unchanged.
        /// </summary>
        [DispId(21)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumOdometerStyle AltBarometerStyle {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltBarometerStyle", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AltBarometerStyle;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltBarometerStyle", ActiveXInvokeKind.PropertySet);
                }
                ocx.AltBarometerStyle = value;
            }
        }

        /// <summary>
        /// DispId 22; shares enumOdometerStyle with AltBarometerStyle but is a separate COM
        /// property.
        /// </summary>
        [DispId(22)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumOdometerStyle AltThousandStyle {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltThousandStyle", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AltThousandStyle;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltThousandStyle", ActiveXInvokeKind.PropertySet);
                }
                ocx.AltThousandStyle = value;
            }
        }

        /// <summary>
        /// DispId 23; double forwarded as given.
        /// </summary>
        [DispId(23)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AltBarometer {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltBarometer", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AltBarometer;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltBarometer", ActiveXInvokeKind.PropertySet);
                }
                ocx.AltBarometer = value;
            }
        }

        /// <summary>
        /// DispId 24; double passed straight through, with no unit conversion in this wrapper.
        /// </summary>
        [DispId(24)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double Altitude {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("Altitude", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Altitude;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("Altitude", ActiveXInvokeKind.PropertySet);
                }
                ocx.Altitude = value;
            }
        }

        /// <summary>
        /// -518 is the standard Caption dispatch id, but unlike Enabled, Font and BackColor it is
        /// not an override: it has no base fallback, throws while ocx is null, and is not tied to
        /// the inherited Text property.
        /// </summary>
        [DispId(-518)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Caption {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("Caption", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Caption;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("Caption", ActiveXInvokeKind.PropertySet);
                }
                ocx.Caption = value;
            }
        }

        /// <summary>
        /// DispId 25; a short separate from CaptionID (DispId 103) and Caption, and forwarded
        /// without any link to either.
        /// </summary>
        [DispId(25)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short Captions {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("Captions", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Captions;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("Captions", ActiveXInvokeKind.PropertySet);
                }
                ocx.Captions = value;
            }
        }

        /// <summary>
        /// DispId 26; double forwarded unchanged. CaptionX and CaptionY are separate properties, so
        /// setting one leaves the other as the COM object holds it.
        /// </summary>
        [DispId(26)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double CaptionX {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CaptionX", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.CaptionX;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CaptionX", ActiveXInvokeKind.PropertySet);
                }
                ocx.CaptionX = value;
            }
        }

        /// <summary>
        /// DispId 27; the companion to CaptionX, sent on its own.
        /// </summary>
        [DispId(27)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double CaptionY {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CaptionY", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.CaptionY;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CaptionY", ActiveXInvokeKind.PropertySet);
                }
                ocx.CaptionY = value;
            }
        }

        /// <summary>
        /// DispId 28; short forwarded as is. Nothing here checks it against Fonts or FontID.
        /// </summary>
        [DispId(28)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short CaptionFontID {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CaptionFontID", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.CaptionFontID;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CaptionFontID", ActiveXInvokeKind.PropertySet);
                }
                ocx.CaptionFontID = value;
            }
        }

        /// <summary>
        /// DispId 29; OLE colour converted with the same helper pair as the other Color properties.
        /// </summary>
        [DispId(29)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color CaptionColor {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CaptionColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(ocx.CaptionColor);
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CaptionColor", ActiveXInvokeKind.PropertySet);
                }
                ocx.CaptionColor = GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// DispId 30; double forwarded unchanged. The six Airspeed* limit properties that follow
        /// are separate COM properties, and no ordering between them is checked here.
        /// </summary>
        [DispId(30)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double Airspeed {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("Airspeed", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Airspeed;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("Airspeed", ActiveXInvokeKind.PropertySet);
                }
                ocx.Airspeed = value;
            }
        }

        /// <summary>
        /// DispId 31; first of the Airspeed* doubles, forwarded alone.
        /// </summary>
        [DispId(31)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AirspeedVFE {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AirspeedVFE", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AirspeedVFE;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AirspeedVFE", ActiveXInvokeKind.PropertySet);
                }
                ocx.AirspeedVFE = value;
            }
        }

        /// <summary>
        /// DispId 32; double passed through without comparison to the other Airspeed* values.
        /// </summary>
        [DispId(32)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AirspeedVMax {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AirspeedVMax", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AirspeedVMax;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AirspeedVMax", ActiveXInvokeKind.PropertySet);
                }
                ocx.AirspeedVMax = value;
            }
        }

        /// <summary>
        /// DispId 33; forwarded as given, with the usual InvalidActiveXStateException before
        /// attach.
        /// </summary>
        [DispId(33)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AirspeedVNE {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AirspeedVNE", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AirspeedVNE;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AirspeedVNE", ActiveXInvokeKind.PropertySet);
                }
                ocx.AirspeedVNE = value;
            }
        }

        /// <summary>
        /// DispId 34; double forwarded unchanged.
        /// </summary>
        [DispId(34)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AirspeedVNO {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AirspeedVNO", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AirspeedVNO;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AirspeedVNO", ActiveXInvokeKind.PropertySet);
                }
                ocx.AirspeedVNO = value;
            }
        }

        /// <summary>
        /// DispId 35; the name ends in the digit zero, not the letter O, unlike AirspeedVNO above.
        /// </summary>
        [DispId(35)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AirspeedVS0 {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AirspeedVS0", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AirspeedVS0;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AirspeedVS0", ActiveXInvokeKind.PropertySet);
                }
                ocx.AirspeedVS0 = value;
            }
        }

        /// <summary>
        /// DispId 36; last of the Airspeed* doubles, forwarded unchanged.
        /// </summary>
        [DispId(36)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AirspeedVS1 {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AirspeedVS1", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AirspeedVS1;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AirspeedVS1", ActiveXInvokeKind.PropertySet);
                }
                ocx.AirspeedVS1 = value;
            }
        }

        /// <summary>
        /// -501 is the standard BackColor dispatch id, so this overrides the inherited BackColor.
        /// Reads fall back to base.BackColor when ocx is null or PropsValid is false, and the
        /// setter updates the base before converting and sending the OLE colour.
        /// </summary>
        [DispId(-501)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(true)]
        public override Color BackColor {
            get {
                if (ocx != null && PropsValid()) {
                    // Same OLE colour conversion as the other Color properties, so Color.Red read
                    // back from 0x000000FF is an equal colour value.
                    return GetColorFromOleColor(ocx.BackColor);
                }
                return base.BackColor;
            }
            set {
                // Setting the base first means the inherited control still records the colour when
                // no COM object is attached.
                base.BackColor = value;
                if (ocx != null) {
                    ocx.BackColor = GetOleColorFromColor(value);
                }
            }
        }

        /// <summary>
        /// DispId 37; AIRLib.enumCompassStyle forwarded unchanged.
        /// </summary>
        [DispId(37)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumCompassStyle CompassStyle {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CompassStyle", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.CompassStyle;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CompassStyle", ActiveXInvokeKind.PropertySet);
                }
                ocx.CompassStyle = value;
            }
        }

        /// <summary>
        /// DispId 38; enum-typed, and unrelated in this code to the short _DisplayMode at DispId 0,
        /// although the names are alike.
        /// </summary>
        [DispId(38)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumAirDisplayMode DisplayMode {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("DisplayMode", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.DisplayMode;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("DisplayMode", ActiveXInvokeKind.PropertySet);
                }
                ocx.DisplayMode = value;
            }
        }

        /// <summary>
        /// DispId 39; bool forwarded as given, with the interop layer converting it to the COM
        /// boolean form.
        /// </summary>
        [DispId(39)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool MouseControl {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("MouseControl", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.MouseControl;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("MouseControl", ActiveXInvokeKind.PropertySet);
                }
                ocx.MouseControl = value;
            }
        }

        /// <summary>
        /// DispId 40; double forwarded. The AltBarometer and AltThousand X/Y properties are four
        /// independent values.
        /// </summary>
        [DispId(40)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AltBarometerX {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltBarometerX", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AltBarometerX;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltBarometerX", ActiveXInvokeKind.PropertySet);
                }
                ocx.AltBarometerX = value;
            }
        }

        /// <summary>
        /// DispId 41; Y companion to AltBarometerX, forwarded on its own.
        /// </summary>
        [DispId(41)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AltBarometerY {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltBarometerY", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AltBarometerY;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltBarometerY", ActiveXInvokeKind.PropertySet);
                }
                ocx.AltBarometerY = value;
            }
        }

        /// <summary>
        /// DispId 42; double forwarded as is.
        /// </summary>
        [DispId(42)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AltThousandX {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltThousandX", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AltThousandX;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltThousandX", ActiveXInvokeKind.PropertySet);
                }
                ocx.AltThousandX = value;
            }
        }

        /// <summary>
        /// DispId 43; Y companion to AltThousandX.
        /// </summary>
        [DispId(43)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AltThousandY {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltThousandY", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AltThousandY;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltThousandY", ActiveXInvokeKind.PropertySet);
                }
                ocx.AltThousandY = value;
            }
        }

        /// <summary>
        /// DispId 44; short forwarded with no check against Fonts or any font list.
        /// </summary>
        [DispId(44)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short AltBarometerFontID {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltBarometerFontID", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AltBarometerFontID;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltBarometerFontID", ActiveXInvokeKind.PropertySet);
                }
                ocx.AltBarometerFontID = value;
            }
        }

        /// <summary>
        /// DispId 45; short forwarded, independent of AltBarometerFontID.
        /// </summary>
        [DispId(45)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short AltThousandFontID {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltThousandFontID", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AltThousandFontID;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltThousandFontID", ActiveXInvokeKind.PropertySet);
                }
                ocx.AltThousandFontID = value;
            }
        }

        /// <summary>
        /// DispId 46; double forwarded. No check here keeps it within ClimbRateMax.
        /// </summary>
        [DispId(46)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double ClimbRate {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("ClimbRate", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ClimbRate;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("ClimbRate", ActiveXInvokeKind.PropertySet);
                }
                ocx.ClimbRate = value;
            }
        }

        /// <summary>
        /// DispId 47; double forwarded unchanged; the COM object decides how ClimbRate relates to
        /// it.
        /// </summary>
        [DispId(47)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double ClimbRateMax {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("ClimbRateMax", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ClimbRateMax;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("ClimbRateMax", ActiveXInvokeKind.PropertySet);
                }
                ocx.ClimbRateMax = value;
            }
        }

        /// <summary>
        /// DispId 48; OLE colour converted with GetOleColorFromColor on write and
        /// GetColorFromOleColor on read.
        /// </summary>
        [DispId(48)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color TicColor {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("TicColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(ocx.TicColor);
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("TicColor", ActiveXInvokeKind.PropertySet);
                }
                ocx.TicColor = GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// DispId 49; OLE colour with the same conversion pair.
        /// </summary>
        [DispId(49)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color NeedleColor {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("NeedleColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(ocx.NeedleColor);
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("NeedleColor", ActiveXInvokeKind.PropertySet);
                }
                ocx.NeedleColor = GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// DispId 50; bool forwarded as given.
        /// </summary>
        [DispId(50)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool HSICompass {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSICompass", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HSICompass;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSICompass", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSICompass = value;
            }
        }

        /// <summary>
        /// DispId 51. The HSI* properties that follow (DispIds 51 through 71) are each forwarded
        /// one by one, with no grouping or batching in this wrapper.
        /// </summary>
        [DispId(51)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double HSIBearing {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIBearing", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HSIBearing;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIBearing", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSIBearing = value;
            }
        }

        /// <summary>
        /// DispId 52; double forwarded unchanged.
        /// </summary>
        [DispId(52)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double HSIHeading {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIHeading", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HSIHeading;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIHeading", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSIHeading = value;
            }
        }

        /// <summary>
        /// DispId 53; double passed through. It pairs with HSIGlideSlopeDeviation only by name;
        /// each is set on its own.
        /// </summary>
        [DispId(53)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double HSIGlideSlopeDelta {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIGlideSlopeDelta", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HSIGlideSlopeDelta;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIGlideSlopeDelta", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSIGlideSlopeDelta = value;
            }
        }

        /// <summary>
        /// DispId 54; double forwarded with no scaling.
        /// </summary>
        [DispId(54)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double HSIGlideSlopeDeviation {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIGlideSlopeDeviation", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HSIGlideSlopeDeviation;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIGlideSlopeDeviation", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSIGlideSlopeDeviation = value;
            }
        }

        /// <summary>
        /// DispId 55; double forwarded as given.
        /// </summary>
        [DispId(55)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double HSICourseHeading {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSICourseHeading", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HSICourseHeading;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSICourseHeading", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSICourseHeading = value;
            }
        }

        /// <summary>
        /// DispId 56; AIRLib.enumHSINavigationSource forwarded unchanged.
        /// </summary>
        [DispId(56)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumHSINavigationSource HSINavigationSource {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSINavigationSource", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HSINavigationSource;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSINavigationSource", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSINavigationSource = value;
            }
        }

        /// <summary>
        /// DispId 57; double forwarded, separate from HSICourseDeviation.
        /// </summary>
        [DispId(57)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double HSICourseDelta {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSICourseDelta", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HSICourseDelta;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSICourseDelta", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSICourseDelta = value;
            }
        }

        /// <summary>
        /// DispId 58; double forwarded with no clamping.
        /// </summary>
        [DispId(58)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double HSICourseDeviation {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSICourseDeviation", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HSICourseDeviation;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSICourseDeviation", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSICourseDeviation = value;
            }
        }

        /// <summary>
        /// DispId 59; bool forwarded. It is a separate COM property from AHBug (DispId 81).
        /// </summary>
        [DispId(59)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool HSIBug {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIBug", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HSIBug;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIBug", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSIBug = value;
            }
        }

        /// <summary>
        /// DispId 60; double forwarded, separate from AHBugHeading.
        /// </summary>
        [DispId(60)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double HSIBugHeading {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIBugHeading", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HSIBugHeading;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIBugHeading", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSIBugHeading = value;
            }
        }

        /// <summary>
        /// DispId 61; AIRLib.enumHSINavPointer, the same enum type later used by RMIBearingType1
        /// and RMIBearingType2.
        /// </summary>
        [DispId(61)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumHSINavPointer HSINavPointer {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSINavPointer", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HSINavPointer;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSINavPointer", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSINavPointer = value;
            }
        }

        /// <summary>
        /// DispId 62; OLE colour converted like the other Color properties.
        /// </summary>
        [DispId(62)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color HSIBearingColor {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIBearingColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(ocx.HSIBearingColor);
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIBearingColor", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSIBearingColor = GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// DispId 63; OLE colour with the same conversion.
        /// </summary>
        [DispId(63)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color HSICourseColor {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSICourseColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(ocx.HSICourseColor);
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSICourseColor", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSICourseColor = GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// DispId 64; string forwarded as is.
        /// </summary>
        [DispId(64)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string HSINavMarker {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSINavMarker", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HSINavMarker;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSINavMarker", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSINavMarker = value;
            }
        }

        /// <summary>
        /// DispId 65; OLE colour, separate from AHBugColor.
        /// </summary>
        [DispId(65)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color HSIBugColor {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIBugColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(ocx.HSIBugColor);
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIBugColor", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSIBugColor = GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// DispId 66; AIRLib.enumCourseDisplay forwarded unchanged.
        /// </summary>
        [DispId(66)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumCourseDisplay HSICourseDisplay {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSICourseDisplay", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HSICourseDisplay;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSICourseDisplay", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSICourseDisplay = value;
            }
        }

        /// <summary>
        /// DispId 67; double forwarded as given.
        /// </summary>
        [DispId(67)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double HSIDistance {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIDistance", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HSIDistance;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIDistance", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSIDistance = value;
            }
        }

        /// <summary>
        /// DispId 68; AIRLib.enumHSIDistanceDisplay forwarded unchanged.
        /// </summary>
        [DispId(68)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumHSIDistanceDisplay HSIDistanceDisplay {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIDistanceDisplay", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HSIDistanceDisplay;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSIDistanceDisplay", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSIDistanceDisplay = value;
            }
        }

        /// <summary>
        /// DispId 69; double forwarded.
        /// </summary>
        [DispId(69)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double HSISpeed {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSISpeed", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HSISpeed;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSISpeed", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSISpeed = value;
            }
        }

        /// <summary>
        /// DispId 70; double forwarded. The wrapper does not interpret it as a TimeSpan or any
        /// other time type.
        /// </summary>
        [DispId(70)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double HSITime {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSITime", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HSITime;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSITime", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSITime = value;
            }
        }

        /// <summary>
        /// DispId 71; AIRLib.enumHSITimeSpeedDisplay forwarded unchanged.
        /// </summary>
        [DispId(71)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumHSITimeSpeedDisplay HSITimeSpeedDisplay {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSITimeSpeedDisplay", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HSITimeSpeedDisplay;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HSITimeSpeedDisplay", ActiveXInvokeKind.PropertySet);
                }
                ocx.HSITimeSpeedDisplay = value;
            }
        }

        /// <summary>
        /// DispId 72. The AH* properties (DispIds 72 through 87 and 123 through 126) are forwarded
        /// one by one with no checks.
        /// </summary>
        [DispId(72)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AHPitch {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHPitch", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AHPitch;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHPitch", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHPitch = value;
            }
        }

        /// <summary>
        /// DispId 73; double forwarded unchanged.
        /// </summary>
        [DispId(73)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AHRoll {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHRoll", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AHRoll;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHRoll", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHRoll = value;
            }
        }

        /// <summary>
        /// DispId 74; OLE colour converted like the others.
        /// </summary>
        [DispId(74)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color AHGroundColor {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHGroundColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(ocx.AHGroundColor);
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHGroundColor", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHGroundColor = GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// DispId 75; OLE colour, converted independently of AHGroundColor.
        /// </summary>
        [DispId(75)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color AHSkyColor {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHSkyColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(ocx.AHSkyColor);
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHSkyColor", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHSkyColor = GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// DispId 76; double forwarded. Nothing here relates it to AHPitchScale.
        /// </summary>
        [DispId(76)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AHPitchRange {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHPitchRange", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AHPitchRange;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHPitchRange", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHPitchRange = value;
            }
        }

        /// <summary>
        /// DispId 77; double forwarded with no zero or sign check on this side.
        /// </summary>
        [DispId(77)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AHPitchScale {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHPitchScale", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AHPitchScale;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHPitchScale", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHPitchScale = value;
            }
        }

        /// <summary>
        /// DispId 78; AIRLib.enumAHPitchStyle forwarded unchanged.
        /// </summary>
        [DispId(78)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumAHPitchStyle AHPitchStyle {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHPitchStyle", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AHPitchStyle;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHPitchStyle", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHPitchStyle = value;
            }
        }

        /// <summary>
        /// DispId 79; double forwarded, separate from HSIHeading and the other heading properties.
        /// </summary>
        [DispId(79)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AHHeading {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHHeading", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AHHeading;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHHeading", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHHeading = value;
            }
        }

        /// <summary>
        /// DispId 80; AIRLib.enumAHHeadingStyle forwarded unchanged.
        /// </summary>
        [DispId(80)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumAHHeadingStyle AHHeadingStyle {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHHeadingStyle", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AHHeadingStyle;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHHeadingStyle", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHHeadingStyle = value;
            }
        }

        /// <summary>
        /// DispId 81; bool forwarded as given.
        /// </summary>
        [DispId(81)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AHBug {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHBug", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AHBug;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHBug", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHBug = value;
            }
        }

        /// <summary>
        /// DispId 82; OLE colour converted like the others.
        /// </summary>
        [DispId(82)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color AHBugColor {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHBugColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(ocx.AHBugColor);
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHBugColor", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHBugColor = GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// DispId 83; double forwarded.
        /// </summary>
        [DispId(83)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AHBugHeading {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHBugHeading", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AHBugHeading;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHBugHeading", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHBugHeading = value;
            }
        }

        /// <summary>
        /// DispId 84; double forwarded with no zero check here.
        /// </summary>
        [DispId(84)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AHHeadingScale {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHHeadingScale", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AHHeadingScale;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHHeadingScale", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHHeadingScale = value;
            }
        }

        /// <summary>
        /// DispId 85; double forwarded unchanged.
        /// </summary>
        [DispId(85)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AHHeadingOffset {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHHeadingOffset", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AHHeadingOffset;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHHeadingOffset", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHHeadingOffset = value;
            }
        }

        /// <summary>
        /// DispId 86; AIRLib.enumAHReferenceStyle forwarded unchanged.
        /// </summary>
        [DispId(86)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumAHReferenceStyle AHReferenceStyle {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHReferenceStyle", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AHReferenceStyle;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHReferenceStyle", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHReferenceStyle = value;
            }
        }

        /// <summary>
        /// DispId 87; OLE colour converted like the others.
        /// </summary>
        [DispId(87)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color AHReferenceColor {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHReferenceColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(ocx.AHReferenceColor);
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHReferenceColor", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHReferenceColor = GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// DispId 88; double forwarded.
        /// </summary>
        [DispId(88)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double TCInclinometer {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("TCInclinometer", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.TCInclinometer;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("TCInclinometer", ActiveXInvokeKind.PropertySet);
                }
                ocx.TCInclinometer = value;
            }
        }

        /// <summary>
        /// DispId 89; double forwarded. It is unrelated in this code to the Turn event, which only
        /// RaiseOnTurn fires.
        /// </summary>
        [DispId(89)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double TCTurn {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("TCTurn", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.TCTurn;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("TCTurn", ActiveXInvokeKind.PropertySet);
                }
                ocx.TCTurn = value;
            }
        }

        /// <summary>
        /// DispId 90; double forwarded, separate from CIOrdCourse.
        /// </summary>
        [DispId(90)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double CIActCourse {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CIActCourse", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.CIActCourse;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CIActCourse", ActiveXInvokeKind.PropertySet);
                }
                ocx.CIActCourse = value;
            }
        }

        /// <summary>
        /// DispId 91; double forwarded.
        /// </summary>
        [DispId(91)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double CIOrdCourse {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CIOrdCourse", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.CIOrdCourse;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CIOrdCourse", ActiveXInvokeKind.PropertySet);
                }
                ocx.CIOrdCourse = value;
            }
        }

        /// <summary>
        /// DispId 92; double forwarded as given.
        /// </summary>
        [DispId(92)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double ADFBearing {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("ADFBearing", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ADFBearing;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("ADFBearing", ActiveXInvokeKind.PropertySet);
                }
                ocx.ADFBearing = value;
            }
        }

        /// <summary>
        /// DispId 93; double forwarded, separate from RMIBearing1 and RMIBearing2.
        /// </summary>
        [DispId(93)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double RMICompass {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("RMICompass", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.RMICompass;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("RMICompass", ActiveXInvokeKind.PropertySet);
                }
                ocx.RMICompass = value;
            }
        }

        /// <summary>
        /// DispId 94. The OBI* flags and values (DispIds 94 through 101) are independent COM
        /// properties, each set as soon as it is assigned.
        /// </summary>
        [DispId(94)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool OBIArcFlag {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OBIArcFlag", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.OBIArcFlag;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OBIArcFlag", ActiveXInvokeKind.PropertySet);
                }
                ocx.OBIArcFlag = value;
            }
        }

        /// <summary>
        /// DispId 95; bool forwarded unchanged.
        /// </summary>
        [DispId(95)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool OBIBackCourse {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OBIBackCourse", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.OBIBackCourse;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OBIBackCourse", ActiveXInvokeKind.PropertySet);
                }
                ocx.OBIBackCourse = value;
            }
        }

        /// <summary>
        /// DispId 96; double forwarded.
        /// </summary>
        [DispId(96)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double OBICourse {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OBICourse", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.OBICourse;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OBICourse", ActiveXInvokeKind.PropertySet);
                }
                ocx.OBICourse = value;
            }
        }

        /// <summary>
        /// DispId 97; double forwarded with no clamping.
        /// </summary>
        [DispId(97)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double OBICourseDeviation {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OBICourseDeviation", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.OBICourseDeviation;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OBICourseDeviation", ActiveXInvokeKind.PropertySet);
                }
                ocx.OBICourseDeviation = value;
            }
        }

        /// <summary>
        /// DispId 98; double forwarded.
        /// </summary>
        [DispId(98)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double OBIGlideSlope {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OBIGlideSlope", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.OBIGlideSlope;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OBIGlideSlope", ActiveXInvokeKind.PropertySet);
                }
                ocx.OBIGlideSlope = value;
            }
        }

        /// <summary>
        /// DispId 99; bool forwarded.
        /// </summary>
        [DispId(99)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool OBIGSFlag {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OBIGSFlag", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.OBIGSFlag;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OBIGSFlag", ActiveXInvokeKind.PropertySet);
                }
                ocx.OBIGSFlag = value;
            }
        }

        /// <summary>
        /// DispId 100; bool forwarded.
        /// </summary>
        [DispId(100)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool OBINAVFlag {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OBINAVFlag", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.OBINAVFlag;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OBINAVFlag", ActiveXInvokeKind.PropertySet);
                }
                ocx.OBINAVFlag = value;
            }
        }

        /// <summary>
        /// DispId 101; AIRLib.enumOBIToFrom forwarded unchanged.
        /// </summary>
        [DispId(101)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumOBIToFrom OBIToFrom {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OBIToFrom", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.OBIToFrom;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("OBIToFrom", ActiveXInvokeKind.PropertySet);
                }
                ocx.OBIToFrom = value;
            }
        }

        /// <summary>
        /// DispId 102; bool forwarded, separate from the Outline* settings and from FocusOutline.
        /// </summary>
        [DispId(102)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool Outline {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("Outline", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Outline;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("Outline", ActiveXInvokeKind.PropertySet);
                }
                ocx.Outline = value;
            }
        }

        /// <summary>
        /// DispId 103; short forwarded, separate from Captions (DispId 25).
        /// </summary>
        [DispId(103)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short CaptionID {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CaptionID", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.CaptionID;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CaptionID", ActiveXInvokeKind.PropertySet);
                }
                ocx.CaptionID = value;
            }
        }

        /// <summary>
        /// DispId 104; short forwarded. It is separate from the Font property (-512) and from the
        /// Font* members below.
        /// </summary>
        [DispId(104)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short FontID {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FontID", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FontID;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FontID", ActiveXInvokeKind.PropertySet);
                }
                ocx.FontID = value;
            }
        }

        /// <summary>
        /// DispId 105; the type is AIRLib.enumBufferStyle despite the name, and the value is
        /// forwarded unchanged.
        /// </summary>
        [DispId(105)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumBufferStyle CaptionFlag {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CaptionFlag", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.CaptionFlag;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("CaptionFlag", ActiveXInvokeKind.PropertySet);
                }
                ocx.CaptionFlag = value;
            }
        }

        /// <summary>
        /// DispId 106; bool forwarded. It is independent of the Redraw and RedrawStatic methods,
        /// which must still be called on their own.
        /// </summary>
        [DispId(106)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AutoRedraw {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AutoRedraw", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AutoRedraw;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AutoRedraw", ActiveXInvokeKind.PropertySet);
                }
                ocx.AutoRedraw = value;
            }
        }

        /// <summary>
        /// DispId 107. FontSize, FontBold, FontItalic, FontStrikethru, FontUnderline and FontName
        /// are separate COM properties; this wrapper does not sync them with the Font override or
        /// base.Font.
        /// </summary>
        [DispId(107)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float FontSize {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FontSize", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FontSize;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FontSize", ActiveXInvokeKind.PropertySet);
                }
                ocx.FontSize = value;
            }
        }

        /// <summary>
        /// DispId 108; bool forwarded, independent of the Font property.
        /// </summary>
        [DispId(108)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool FontBold {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FontBold", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FontBold;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FontBold", ActiveXInvokeKind.PropertySet);
                }
                ocx.FontBold = value;
            }
        }

        /// <summary>
        /// DispId 109; bool forwarded.
        /// </summary>
        [DispId(109)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool FontItalic {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FontItalic", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FontItalic;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FontItalic", ActiveXInvokeKind.PropertySet);
                }
                ocx.FontItalic = value;
            }
        }

        /// <summary>
        /// DispId 110; bool forwarded.
        /// </summary>
        [DispId(110)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool FontStrikethru {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FontStrikethru", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FontStrikethru;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FontStrikethru", ActiveXInvokeKind.PropertySet);
                }
                ocx.FontStrikethru = value;
            }
        }

        /// <summary>
        /// DispId 111; bool forwarded.
        /// </summary>
        [DispId(111)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool FontUnderline {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FontUnderline", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FontUnderline;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FontUnderline", ActiveXInvokeKind.PropertySet);
                }
                ocx.FontUnderline = value;
            }
        }

        /// <summary>
        /// DispId 112; string forwarded as is, with no check that a font of that name exists.
        /// </summary>
        [DispId(112)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string FontName {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FontName", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FontName;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FontName", ActiveXInvokeKind.PropertySet);
                }
                ocx.FontName = value;
            }
        }

        /// <summary>
        /// DispId 113; double forwarded. Despite the name it is not DispId 0, the default member,
        /// which is _DisplayMode.
        /// </summary>
        [DispId(113)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double Value {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("Value", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Value;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("Value", ActiveXInvokeKind.PropertySet);
                }
                ocx.Value = value;
            }
        }

        /// <summary>
        /// DispId 114; double forwarded. RMIBearing1 and RMIBearing2 are set independently.
        /// </summary>
        [DispId(114)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double RMIBearing1 {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("RMIBearing1", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.RMIBearing1;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("RMIBearing1", ActiveXInvokeKind.PropertySet);
                }
                ocx.RMIBearing1 = value;
            }
        }

        /// <summary>
        /// DispId 115; double forwarded.
        /// </summary>
        [DispId(115)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double RMIBearing2 {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("RMIBearing2", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.RMIBearing2;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("RMIBearing2", ActiveXInvokeKind.PropertySet);
                }
                ocx.RMIBearing2 = value;
            }
        }

        /// <summary>
        /// DispId 116; uses the same AIRLib.enumHSINavPointer type as HSINavPointer, forwarded
        /// unchanged.
        /// </summary>
        [DispId(116)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumHSINavPointer RMIBearingType1 {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("RMIBearingType1", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.RMIBearingType1;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("RMIBearingType1", ActiveXInvokeKind.PropertySet);
                }
                ocx.RMIBearingType1 = value;
            }
        }

        /// <summary>
        /// DispId 117; same enum type as RMIBearingType1, separate COM property.
        /// </summary>
        [DispId(117)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumHSINavPointer RMIBearingType2 {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("RMIBearingType2", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.RMIBearingType2;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("RMIBearingType2", ActiveXInvokeKind.PropertySet);
                }
                ocx.RMIBearingType2 = value;
            }
        }

        /// <summary>
        /// DispId 118; OLE colour converted like the others.
        /// </summary>
        [DispId(118)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color RMIBearingColor1 {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("RMIBearingColor1", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(ocx.RMIBearingColor1);
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("RMIBearingColor1", ActiveXInvokeKind.PropertySet);
                }
                ocx.RMIBearingColor1 = GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// DispId 119; OLE colour, converted independently of RMIBearingColor1.
        /// </summary>
        [DispId(119)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color RMIBearingColor2 {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("RMIBearingColor2", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(ocx.RMIBearingColor2);
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("RMIBearingColor2", ActiveXInvokeKind.PropertySet);
                }
                ocx.RMIBearingColor2 = GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// DispId 120; string forwarded, separate from FrameShape.
        /// </summary>
        [DispId(120)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string HeadingShape {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HeadingShape", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HeadingShape;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("HeadingShape", ActiveXInvokeKind.PropertySet);
                }
                ocx.HeadingShape = value;
            }
        }

        /// <summary>
        /// DispId 121; OLE colour converted like the others.
        /// </summary>
        [DispId(121)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color AltBarometerColor {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltBarometerColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(ocx.AltBarometerColor);
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AltBarometerColor", ActiveXInvokeKind.PropertySet);
                }
                ocx.AltBarometerColor = GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// DispId 122; bool forwarded unchanged.
        /// </summary>
        [DispId(122)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool SingleBuffer {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("SingleBuffer", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.SingleBuffer;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("SingleBuffer", ActiveXInvokeKind.PropertySet);
                }
                ocx.SingleBuffer = value;
            }
        }

        /// <summary>
        /// DispId 123; AIRLib.enumAHFlightDirector forwarded unchanged.
        /// </summary>
        [DispId(123)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual AIRLib.enumAHFlightDirector AHFlightDirector {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHFlightDirector", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AHFlightDirector;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHFlightDirector", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHFlightDirector = value;
            }
        }

        /// <summary>
        /// DispId 124; double forwarded, separate from AHPitch.
        /// </summary>
        [DispId(124)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AHCuePitch {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHCuePitch", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AHCuePitch;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHCuePitch", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHCuePitch = value;
            }
        }

        /// <summary>
        /// DispId 125; double forwarded, separate from AHRoll.
        /// </summary>
        [DispId(125)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double AHCueRoll {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHCueRoll", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AHCueRoll;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHCueRoll", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHCueRoll = value;
            }
        }

        /// <summary>
        /// DispId 126; OLE colour converted like the others.
        /// </summary>
        [DispId(126)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color AHFlightDirectorColor {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHFlightDirectorColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(ocx.AHFlightDirectorColor);
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("AHFlightDirectorColor", ActiveXInvokeKind.PropertySet);
                }
                ocx.AHFlightDirectorColor = GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// DispId 127; bool forwarded unchanged.
        /// </summary>
        [DispId(127)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool FocusOutline {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FocusOutline", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FocusOutline;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("FocusOutline", ActiveXInvokeKind.PropertySet);
                }
                ocx.FocusOutline = value;
            }
        }

        /// <summary>
        /// -515 is the standard hWnd dispatch id. Browsable(false) hides it from the property grid.
        /// The value is read from and written to the COM object as an int, not taken from the
        /// inherited Handle property.
        /// </summary>
        [DispId(-515)]
        [ComAliasName("System.Int32")]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int hWnd {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("hWnd", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.hWnd;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("hWnd", ActiveXInvokeKind.PropertySet);
                }
                ocx.hWnd = value;
            }
        }

        /// <summary>
        /// DispId 0 marks the dispatch interface's default member, which is why the class's
        /// DefaultProperty names it. It is a short and is handled independently of the enum-typed
        /// DisplayMode.
        /// </summary>
        [DispId(0)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short _DisplayMode {
            get {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("_DisplayMode", ActiveXInvokeKind.PropertyGet);
                }
                return ocx._DisplayMode;
            }
            set {
                if (ocx == null) {
                    throw new InvalidActiveXStateException("_DisplayMode", ActiveXInvokeKind.PropertySet);
                }
                ocx._DisplayMode = value;
            }
        }

        /// <summary>
        /// Forwards a redraw request to the COM object with no arguments; like the properties it
        /// throws InvalidActiveXStateException, here with MethodInvoke as the kind, while ocx is
        /// null.
        /// </summary>
        public virtual void Redraw() {
            if (ocx == null) {
                throw new InvalidActiveXStateException("Redraw", ActiveXInvokeKind.MethodInvoke);
            }
            ocx.Redraw();
        }

        /// <summary>
        /// Same forwarding pattern as Redraw, against a separate COM method.
        /// </summary>
        public virtual void RedrawStatic() {
            if (ocx == null) {
                throw new InvalidActiveXStateException("RedrawStatic", ActiveXInvokeKind.MethodInvoke);
            }
            ocx.RedrawStatic();
        }

        /// <summary>
        /// Asks the COM object to show its own property page; it throws before attach like the
        /// other methods.
        /// </summary>
        public virtual void ShowPropertyPage() {
            if (ocx == null) {
                throw new InvalidActiveXStateException("ShowPropertyPage", ActiveXInvokeKind.MethodInvoke);
            }
            ocx.ShowPropertyPage();
        }

        /// <summary>
        /// Also reached through the delegate registered in the constructor. Before attach it throws
        /// InvalidActiveXStateException instead of showing anything.
        /// </summary>
        public virtual void AboutBox() {
            if (ocx == null) {
                throw new InvalidActiveXStateException("AboutBox", ActiveXInvokeKind.MethodInvoke);
            }
            ocx.AboutBox();
        }

        /// <summary>
        /// Every exception is swallowed, so if the connection cannot be made the control still
        /// forwards properties and methods, but none of the ten events fires, and cookie stays
        /// null.
        /// </summary>
        protected override void CreateSink() {
            try {
                // The multicaster is created before the cookie because the cookie constructor
                // needs it as the sink object.
                eventMulticaster = new AxAirEventMulticaster(this);
                // Advises the _DAirEvents connection point on ocx with the multicaster; this
                // relies on ocx having been set by AttachInterfaces first.
                cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(AIRLib._DAirEvents));
            }
            catch (Exception) {
            }
        }

        /// <summary>
        /// Unadvises the sink so the COM object stops calling into the multicaster. Any failure is
        /// swallowed, including the NullReferenceException raised when CreateSink never assigned
        /// cookie.
        /// </summary>
        protected override void DetachSink() {
            try {
                cookie.Disconnect();
            }
            catch (Exception) {
            }
        }

        /// <summary>
        /// The cast to AIRLib._DAir is the only place ocx is set. If GetOcx fails or the object
        /// does not implement that interface, the swallowed exception leaves ocx null and every
        /// forwarding member throws InvalidActiveXStateException from then on.
        /// </summary>
        protected override void AttachInterfaces() {
            try {
                ocx = (AIRLib._DAir)GetOcx();
            }
            catch (Exception) {
            }
        }

        /// <summary>
        /// Internal, so only code in this assembly can fire Change. The sender and arguments are
        /// passed through untouched, so handlers see whatever sender the caller supplies, not
        /// necessarily this control.
        /// </summary>
        internal void RaiseOnChange(object sender, EventArgs e) {
            if (Change != null) {
                Change(sender, e);
            }
        }

        /// <summary>
        /// Invokes Turn only when it has subscribers; with none the call does nothing.
        /// </summary>
        internal void RaiseOnTurn(object sender, EventArgs e) {
            if (Turn != null) {
                Turn(sender, e);
            }
        }

        /// <summary>
        /// Fires ClickEvent alone; the inherited Click event is not raised from here.
        /// </summary>
        internal void RaiseOnClickEvent(object sender, EventArgs e) {
            if (ClickEvent != null) {
                ClickEvent(sender, e);
            }
        }

        /// <summary>
        /// Fires DblClick with the given arguments; the inherited DoubleClick event is not touched.
        /// </summary>
        internal void RaiseOnDblClick(object sender, EventArgs e) {
            if (DblClick != null) {
                DblClick(sender, e);
            }
        }

        /// <summary>
        /// Passes the interop key-down argument through unchanged; handlers on the inherited
        /// KeyDown event are not called.
        /// </summary>
        internal void RaiseOnKeyDownEvent(object sender, _DAirEvents_KeyDownEvent e) {
            if (KeyDownEvent != null) {
                KeyDownEvent(sender, e);
            }
        }

        /// <summary>
        /// Same pattern for the key-press argument; the inherited KeyPress event is not raised.
        /// </summary>
        internal void RaiseOnKeyPressEvent(object sender, _DAirEvents_KeyPressEvent e) {
            if (KeyPressEvent != null) {
                KeyPressEvent(sender, e);
            }
        }

        /// <summary>
        /// Fires KeyUpEvent only; no inherited key event is raised alongside it.
        /// </summary>
        internal void RaiseOnKeyUpEvent(object sender, _DAirEvents_KeyUpEvent e) {
            if (KeyUpEvent != null) {
                KeyUpEvent(sender, e);
            }
        }

        /// <summary>
        /// Fires MouseDownEvent with the interop argument as given; the inherited MouseDown event
        /// is not raised.
        /// </summary>
        internal void RaiseOnMouseDownEvent(object sender, _DAirEvents_MouseDownEvent e) {
            if (MouseDownEvent != null) {
                MouseDownEvent(sender, e);
            }
        }

        /// <summary>
        /// Raised for each move the caller reports; the handler runs once per call with the
        /// argument unchanged.
        /// </summary>
        internal void RaiseOnMouseMoveEvent(object sender, _DAirEvents_MouseMoveEvent e) {
            if (MouseMoveEvent != null) {
                MouseMoveEvent(sender, e);
            }
        }

        /// <summary>
        /// Last of the ten RaiseOn methods, one per declared event, and built like the others: a
        /// subscriber check, then a direct invoke.
        /// </summary>
        internal void RaiseOnMouseUpEvent(object sender, _DAirEvents_MouseUpEvent e) {
            if (MouseUpEvent != null) {
                MouseUpEvent(sender, e);
            }
        }
    }
}
