// Stands in for the VB6 runtime type library (VBRUN): only the mouse-pointer enumeration that the
// OscilloChartPro interop (SetMousePointer) names.
namespace VBRUN
{
    public enum MousePointerConstants
    {
        vbDefault = 0,
        vbArrow = 1,
        vbCrosshair = 2,
        vbIbeam = 3,
        vbSizePointer = 5,
        vbSizeNESW = 6,
        vbSizeNS = 7,
        vbSizeNWSE = 8,
        vbSizeWE = 9,
        vbUpArrow = 10,
        vbHourglass = 11,
        vbNoDrop = 12,
        vbArrowHourglass = 13,
        vbArrowQuestion = 14,
        vbSizeAll = 15,
        vbCustom = 99,
    }
}
