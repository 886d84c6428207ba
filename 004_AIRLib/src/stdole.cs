#pragma warning disable CS1591

namespace stdole
{
    /// <summary>
    /// OLE picture (IPictureDisp) as the Air control's picture properties take it.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("7BF80981-BF32-101A-8BBB-00AA00300CAB")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    public interface StdPicture
    {
    }
    
    /// <summary>
    /// OLE font (IFontDisp) as the Air control's Font property takes it.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("BEF6E003-A874-101A-8BBA-00AA00300CAB")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    public interface StdFont
    {
    }
}
