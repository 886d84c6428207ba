/*
 * Declares integer-backed option sets for display styles and navigation readouts. Each member has
 * an explicit value, counting up from zero, so the numbers stay fixed even if the members are
 * reordered.
 */
namespace AIRLib {
    
    
    #pragma warning disable 1591
    
    public enum enumBevelStyle {
        
        /// <summary>
        /// Zero is the default of any unset enum field, so an uninitialised enumBevelStyle reads as
        /// NoBevel.
        /// </summary>
        NoBevel = 0,
        
        BevelRaised = 1,
        
        BevelLowered = 2,
    }
    
    public enum enumBorderStyle {
        
        /// <summary>
        /// Like NoBevel, NoBorder is zero and therefore the default.
        /// </summary>
        NoBorder = 0,
        
        BorderBeveled = 1,
        
        BorderOutlined = 2,
    }
    
    public enum enumBufferStyle {
        
        StaticBuffer = 0,
        
        DynamicBuffer = 1,
    }
    
    public enum enumCompassStyle {
        
        CompassStationary = 0,
        
        CompassFloating = 1,
    }
    
    public enum enumCourseDisplay {
        
        CRS = 0,
        
        DTK = 1,
        
        /// <summary>
        /// The "none" choice here is 2, not 0, so an unset enumCourseDisplay reads as CRS rather
        /// than no display.
        /// </summary>
        NoCourseDisplay = 2,
    }
    
    public enum enumFrameStyle {
        
        NoFrame = 0,
        
        FrameRectangle = 1,
        
        FrameCircle = 2,
        
        FrameUserDefined = 3,
    }
    
    public enum enumHSIDistanceDisplay {
        
        DME = 0,
        
        TCN = 1,
        
        WPT = 2,
        
        /// <summary>
        /// The "none" member is 3, so default(enumHSIDistanceDisplay) is DME.
        /// </summary>
        NoHSIDistanceDisplay = 3,
    }
    
    public enum enumHSINavPointer {
        
        NoPointer = 0,
        
        SinglePointer = 1,
        
        DoublePointer = 2,
    }
    
    public enum enumHSINavigationSource {
        
        NAV_VOR1 = 0,
        
        NAV_VOR2 = 1,
        
        NAV_ILS1 = 2,
        
        NAV_ILS2 = 3,
        
        NAV_TCN = 4,
        
        NAV_LRN = 5,
        
        /// <summary>
        /// The "none" source is last at 6, so an unset value selects NAV_VOR1.
        /// </summary>
        NAV_NoNavigationSource = 6,
    }
    
    public enum enumHSITimeSpeedDisplay {
        
        TTG = 0,
        
        SPD = 1,
        
        /// <summary>
        /// At 2 this is not the default; an unset value reads as TTG.
        /// </summary>
        NoHSITimeSpeedDisplay = 2,
    }
    
    public enum enumOBIToFrom {
        
        NoOBIToFrom = 0,
        
        To = 1,
        
        From = 2,
    }
    
    public enum enumOdometerStyle {
        
        /// <summary>
        /// OdometerNone is zero and hence the default.
        /// </summary>
        OdometerNone = 0,
        
        OdometerNormal = 1,
        
        OdometerEnlarged = 2,
        
        OdometerTenThousands = 3,
    }
}
