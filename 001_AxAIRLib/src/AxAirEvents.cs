/*
 * Carries the control's keyboard and mouse events from COM into .NET. AxAirEventMulticaster is the
 * event sink the control calls. For each call it packs the arguments into the matching
 * _DAirEvents_*Event object and hands it, with the AxAir parent as sender, to that parent's Raise
 * method. Handlers receive the objects through the delegate types declared here. For key events
 * the sink reads the field back after raising, so whatever a handler stores there returns to the
 * control through the ref parameter.
 */
using System;
using System.Runtime.InteropServices;

namespace AxAIRLib {

    public delegate void _DAirEvents_KeyDownEventHandler(object sender, _DAirEvents_KeyDownEvent e);

    public delegate void _DAirEvents_KeyPressEventHandler(object sender, _DAirEvents_KeyPressEvent e);

    public delegate void _DAirEvents_KeyUpEventHandler(object sender, _DAirEvents_KeyUpEvent e);

    public delegate void _DAirEvents_MouseDownEventHandler(object sender, _DAirEvents_MouseDownEvent e);

    public delegate void _DAirEvents_MouseMoveEventHandler(object sender, _DAirEvents_MouseMoveEvent e);

    public delegate void _DAirEvents_MouseUpEventHandler(object sender, _DAirEvents_MouseUpEvent e);

    /// <summary>
    /// Both fields are public and writable; after RaiseOnKeyDownEvent returns, the sink copies
    /// keyCode from this object back into the control's ref argument.
    /// </summary>
    public class _DAirEvents_KeyDownEvent {

        public short keyCode;

        public short shift;

        public _DAirEvents_KeyDownEvent(short keyCode, short shift) {
            this.keyCode = keyCode;
            this.shift = shift;
        }
    }

    /// <summary>
    /// keyAscii is written back to the control after raising, so a handler can swap or clear the
    /// character.
    /// </summary>
    public class _DAirEvents_KeyPressEvent {

        public short keyAscii;

        public _DAirEvents_KeyPressEvent(short keyAscii) {
            this.keyAscii = keyAscii;
        }
    }

    /// <summary>
    /// The sink returns keyCode to the control the same way it does for KeyDown; shift is passed in
    /// only.
    /// </summary>
    public class _DAirEvents_KeyUpEvent {

        public short keyCode;

        public short shift;

        public _DAirEvents_KeyUpEvent(short keyCode, short shift) {
            this.keyCode = keyCode;
            this.shift = shift;
        }
    }

    /// <summary>
    /// button, shift, x and y are copied unchanged from the control's call; nothing in this object
    /// is read back.
    /// </summary>
    public class _DAirEvents_MouseDownEvent {

        public short button;

        public short shift;

        public int x;

        public int y;

        public _DAirEvents_MouseDownEvent(short button, short shift, int x, int y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    public class _DAirEvents_MouseMoveEvent {

        public short button;

        public short shift;

        public int x;

        public int y;

        public _DAirEvents_MouseMoveEvent(short button, short shift, int x, int y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    public class _DAirEvents_MouseUpEvent {

        public short button;

        public short shift;

        public int x;

        public int y;

        public _DAirEvents_MouseUpEvent(short button, short shift, int x, int y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    /// <summary>
    /// Sink for the control's _DAirEvents: each event raises the matching AxAir event. For the
    /// key events, the value a handler leaves in keyCode or keyAscii goes back to the control.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxAirEventMulticaster : AIRLib._DAirEvents {

        /// <summary>
        /// The AxAir whose Raise methods receive every event; it is also passed as the sender
        /// argument.
        /// </summary>
        private AxAir parent;

        public AxAirEventMulticaster(AxAir parent) {
            this.parent = parent;
        }

        /// <summary>
        /// Each argument-less event gets a new EventArgs and is raised with the parent as sender.
        /// </summary>
        public virtual void Change() {
            parent.RaiseOnChange(parent, new EventArgs());
        }

        public virtual void Turn() {
            parent.RaiseOnTurn(parent, new EventArgs());
        }

        public virtual void Click() {
            parent.RaiseOnClickEvent(parent, new EventArgs());
        }

        public virtual void DblClick() {
            parent.RaiseOnDblClick(parent, new EventArgs());
        }

        /// <summary>
        /// keyCode is by ref: the value left in keydownEvent after raising replaces the caller's,
        /// so a handler that sets keyCode to 0 hands 0 back to the control.
        /// </summary>
        public virtual void KeyDown(ref short keyCode, short shift) {
            _DAirEvents_KeyDownEvent keydownEvent = new _DAirEvents_KeyDownEvent(keyCode, shift);
            parent.RaiseOnKeyDownEvent(parent, keydownEvent);
            keyCode = keydownEvent.keyCode;
        }

        /// <summary>
        /// Same round trip as KeyDown: the handler's keyAscii value becomes the control's value.
        /// </summary>
        public virtual void KeyPress(ref short keyAscii) {
            _DAirEvents_KeyPressEvent keypressEvent = new _DAirEvents_KeyPressEvent(keyAscii);
            parent.RaiseOnKeyPressEvent(parent, keypressEvent);
            keyAscii = keypressEvent.keyAscii;
        }

        public virtual void KeyUp(ref short keyCode, short shift) {
            _DAirEvents_KeyUpEvent keyupEvent = new _DAirEvents_KeyUpEvent(keyCode, shift);
            parent.RaiseOnKeyUpEvent(parent, keyupEvent);
            keyCode = keyupEvent.keyCode;
        }

        /// <summary>
        /// Mouse parameters are by value, so a handler's changes to the event object do not reach
        /// the control.
        /// </summary>
        public virtual void MouseDown(short button, short shift, int x, int y) {
            parent.RaiseOnMouseDownEvent(parent, new _DAirEvents_MouseDownEvent(button, shift, x, y));
        }

        public virtual void MouseMove(short button, short shift, int x, int y) {
            parent.RaiseOnMouseMoveEvent(parent, new _DAirEvents_MouseMoveEvent(button, shift, x, y));
        }

        public virtual void MouseUp(short button, short shift, int x, int y) {
            parent.RaiseOnMouseUpEvent(parent, new _DAirEvents_MouseUpEvent(button, shift, x, y));
        }
    }
}
