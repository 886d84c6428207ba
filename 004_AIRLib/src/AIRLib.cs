#pragma warning disable CS1591

namespace AIRLib
{
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// InterfaceIsIDispatch marks a dispatch-only interface, so every call goes through IDispatch by
    /// DispId and the member order in this declaration does not matter.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Reflection.DefaultMemberAttribute("_DisplayMode")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.GuidAttribute("902703A1-6587-11CF-BC8B-207402C10627")]
    public partial interface _DAir
    {
        /// <summary>
        /// DispId 128 is the number IDispatch::Invoke receives for Redraw; the method name plays no
        /// part, so renaming it is harmless, but changing the id would call a different member.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(128)]
        void Redraw();
        
        /// <summary>
        /// RedrawStatic uses 129, next to Redraw's 128; each id here must be distinct, or two
        /// methods would reach the same member.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(129)]
        void RedrawStatic();
        
        /// <summary>
        /// ShowPropertyPage at 130 ends the 128 to 130 run of ids that only this control defines.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(130)]
        void ShowPropertyPage();
        
        /// <summary>
        /// -552 is the standard OLE DISPID_ABOUTBOX, the id containers use to show a control's
        /// About dialog, unlike the positive ids above.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-552)]
        void AboutBox();
    }
    
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("902703A3-6587-11CF-BC8B-207402C10627")]
    [System.Reflection.DefaultMemberAttribute("_DisplayMode")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | System.Runtime.InteropServices.TypeLibTypeFlags.FLicensed | System.Runtime.InteropServices.TypeLibTypeFlags.FControl)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComSourceInterfacesAttribute("AIRLib._DAirEvents\0\0")]
    public partial class AirClass : _DAir, Air, _DAirEvents_Event
    {
        /// <summary>
        /// AirClass is flagged as creatable, licensed and a control; its extern methods have no C#
        /// body, so the runtime's COM interop makes the call, invoking DispId 128 on the underlying
        /// object, the same id _DAir uses, so either type reaches the same member.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(128)]
        public extern virtual void Redraw();
        
        /// <summary>
        /// Must stay at 129 to match _DAir.RedrawStatic.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(129)]
        public extern virtual void RedrawStatic();
        
        /// <summary>
        /// Must stay at 130 to match _DAir.ShowPropertyPage.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(130)]
        public extern virtual void ShowPropertyPage();
        
        /// <summary>
        /// -552 mirrors _DAir.AboutBox, so a container's About request and a direct call meet at
        /// one member.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-552)]
        public extern virtual void AboutBox();
    }
    
    /// <summary>
    /// The outgoing interface the control calls on a connected sink; being dispatch-only, the sink
    /// is reached through these DispIds, and AirClass names it as its event source in the
    /// double-null-terminated list given to ComSourceInterfaces.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("902703A2-6587-11CF-BC8B-207402C10627")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DAirEvents
    {
        /// <summary>
        /// Change and Turn, at 1 and 2, are this control's own events; the negative ids below are
        /// the standard OLE stock events.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void Change();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        void Turn();
        
        /// <summary>
        /// -600 is the stock DISPID_CLICK; -601 to -607 follow in order for DblClick, the three key
        /// events and the three mouse events.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-600)]
        void Click();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-601)]
        void DblClick();
        
        /// <summary>
        /// KeyCode is ref, so a value the sink writes back reaches the control after the call
        /// returns; Shift arrives by value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-602)]
        void KeyDown(ref short KeyCode, short Shift);
        
        /// <summary>
        /// KeyAscii is likewise ref, so a sink can replace the character the control goes on to
        /// use.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-603)]
        void KeyPress(ref short KeyAscii);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-604)]
        void KeyUp(ref short KeyCode, short Shift);
        
        /// <summary>
        /// The stdole aliases mark x and y as pixel positions carried as 32-bit ints, while Button
        /// and Shift are 16-bit.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-605)]
        void MouseDown(
                    short Button, 
                    short Shift, 
                    [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_XPOS_PIXELS")] int x, 
                    [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_YPOS_PIXELS")] int y);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-606)]
        void MouseMove(
                    short Button, 
                    short Shift, 
                    [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_XPOS_PIXELS")] int x, 
                    [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_YPOS_PIXELS")] int y);
        
        /// <summary>
        /// MouseUp shares MouseDown's four by-value parameters, so nothing flows back to the
        /// control.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-607)]
        void MouseUp(
                    short Button, 
                    short Shift, 
                    [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_XPOS_PIXELS")] int x, 
                    [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_YPOS_PIXELS")] int y);
    }
    
    /// <summary>
    /// ComVisible(false) keeps these delegate types out of COM; each copies the parameter list of
    /// one _DAirEvents method, ref modifiers included, so the sink can pass arguments straight
    /// through.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DAirEvents_ChangeEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DAirEvents_TurnEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DAirEvents_ClickEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DAirEvents_DblClickEventHandler();
    
    /// <summary>
    /// ref KeyCode lets a handler's assignment travel back through the sink to the control.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DAirEvents_KeyDownEventHandler(ref short KeyCode, short Shift);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DAirEvents_KeyPressEventHandler(ref short KeyAscii);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DAirEvents_KeyUpEventHandler(ref short KeyCode, short Shift);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DAirEvents_MouseDownEventHandler(
        short Button, 
        short Shift, 
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_XPOS_PIXELS")] int x, 
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_YPOS_PIXELS")] int y);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DAirEvents_MouseMoveEventHandler(
        short Button, 
        short Shift, 
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_XPOS_PIXELS")] int x, 
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_YPOS_PIXELS")] int y);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DAirEvents_MouseUpEventHandler(
        short Button, 
        short Shift, 
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_XPOS_PIXELS")] int x, 
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_YPOS_PIXELS")] int y);
    
    /// <summary>
    /// Implements _DAirEvents so the control can call it; ClassInterfaceType.None exposes only that
    /// interface to COM, and FHidden marks the type as hidden in type-library listings.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class _DAirEvents_SinkHelper : _DAirEvents
    {
        /// <summary>
        /// Each field holds one delegate, possibly multicast; assigning it replaces the current
        /// handler for that event, and null means the event is dropped.
        /// </summary>
        public _DAirEvents_ChangeEventHandler m_ChangeDelegate;

        public _DAirEvents_TurnEventHandler m_TurnDelegate;

        public _DAirEvents_ClickEventHandler m_ClickDelegate;

        public _DAirEvents_DblClickEventHandler m_DblClickDelegate;

        public _DAirEvents_KeyDownEventHandler m_KeyDownDelegate;

        public _DAirEvents_KeyPressEventHandler m_KeyPressDelegate;

        public _DAirEvents_KeyUpEventHandler m_KeyUpDelegate;

        public _DAirEvents_MouseDownEventHandler m_MouseDownDelegate;

        public _DAirEvents_MouseMoveEventHandler m_MouseMoveDelegate;

        public _DAirEvents_MouseUpEventHandler m_MouseUpDelegate;

        public int m_dwCookie;

        /// <summary>
        /// Internal, so only code in this assembly can create a sink; the explicit zero and nulls
        /// equal the defaults the fields already have, so a fresh sink forwards nothing.
        /// </summary>
        internal _DAirEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_ChangeDelegate = null;
            m_TurnDelegate = null;
            m_ClickDelegate = null;
            m_DblClickDelegate = null;
            m_KeyDownDelegate = null;
            m_KeyPressDelegate = null;
            m_KeyUpDelegate = null;
            m_MouseDownDelegate = null;
            m_MouseMoveDelegate = null;
            m_MouseUpDelegate = null;
        }

        /// <summary>
        /// ?. reads the field once, so a handler cleared by another thread between the check and
        /// the call cannot cause a NullReferenceException; with no handler the event is ignored.
        /// </summary>
        public void Change()
        {
            m_ChangeDelegate?.Invoke();
        }

        public void Turn()
        {
            m_TurnDelegate?.Invoke();
        }

        public void Click()
        {
            m_ClickDelegate?.Invoke();
        }

        public void DblClick()
        {
            m_DblClickDelegate?.Invoke();
        }

        public void KeyDown(ref short KeyCode, short Shift)
        {
            // Passing KeyCode by ref forwards the handler's change to the caller; Shift is a copy.
            m_KeyDownDelegate?.Invoke(ref KeyCode, Shift);
        }

        /// <summary>
        /// A handler that sets KeyAscii to a new code hands that code back to the control through
        /// this ref pass-through.
        /// </summary>
        public void KeyPress(ref short KeyAscii)
        {
            m_KeyPressDelegate?.Invoke(ref KeyAscii);
        }

        public void KeyUp(ref short KeyCode, short Shift)
        {
            // Same ref forwarding as KeyDown, for the key release.
            m_KeyUpDelegate?.Invoke(ref KeyCode, Shift);
        }

        public void MouseDown(short Button, short Shift, int x, int y)
        {
            // All four values are copies; a press at pixel (40, 25) reaches the handler as x = 40,
            // y = 25, and nothing the handler does changes what the control holds.
            m_MouseDownDelegate?.Invoke(Button, Shift, x, y);
        }

        public void MouseMove(short Button, short Shift, int x, int y)
        {
            m_MouseMoveDelegate?.Invoke(Button, Shift, x, y);
        }

        public void MouseUp(short Button, short Shift, int x, int y)
        {
            m_MouseUpDelegate?.Invoke(Button, Shift, x, y);
        }
    }

    /// <summary>
    /// The control exchanges these as plain integers, so the explicit values, not the names or
    /// their order, fix the meaning: FDDualCue is sent as 2.
    /// </summary>
    public enum enumAHFlightDirector
    {
        FDNone = 0,
        FDSingleCue = 1,
        FDDualCue = 2,
    }

    /// <summary>
    /// Values 0 to 2; each is explicit, so reordering these lines would not renumber them.
    /// </summary>
    public enum enumAHHeadingStyle
    {
        DisplayFixed = 0,
        HorizonFixed1 = 1,
        NoAHHeading = 2,
    }

    /// <summary>
    /// Values 0 to 2, set explicitly, so TenDegree stays 0 wherever it is declared.
    /// </summary>
    public enum enumAHPitchStyle
    {
        TenDegree = 0,
        FiveDegree = 1,
        OneDegree = 2,
    }

    /// <summary>
    /// Four values, 0 to 3, with NoAHReference = 3 the highest.
    /// </summary>
    public enum enumAHReferenceStyle
    {
        Simple = 0,
        BullsEye = 1,
        AHDelta = 2,
        NoAHReference = 3,
    }

    /// <summary>
    /// Twelve modes numbered 0 to 11 without gaps; choosing ArtificialHorizon passes 6 to the
    /// control, and an integer outside 0 to 11 has no name here.
    /// </summary>
    public enum enumAirDisplayMode
    {
        Compass = 0,
        HeadingIndicator = 1,
        Altimeter = 2,
        ClimbRate = 3,
        Airspeed = 4,
        HSI = 5,
        ArtificialHorizon = 6,
        TurnCoordinator = 7,
        CourseIndicator = 8,
        ADF = 9,
        RMI = 10,
        OBI = 11,
    }

    /// <summary>
    /// AlignCenter is 2, after AlignRight at 1, so the numeric order is left, right, center rather
    /// than left to right.
    /// </summary>
    public enum enumAlignStyle
    {
        AlignLeft = 0,
        AlignRight = 1,
        AlignCenter = 2,
    }
}
