namespace OscilloChartProject {
    using System.Runtime.InteropServices;

    /// <summary>
    /// The chart's class interface: the default interface plus the properties that the wrapper in
    /// AxOscilloChartProject and the data-log views read and write.
    /// </summary>
    [Guid("3F835BDF-A84D-43E6-8C86-EBF3A3C42359")]
    public interface OscilloChartPro : _OscilloChartPro, __OscilloChartPro_Event {
        double Ymax { get; set; }
        double Ymin { get; set; }
        /// <summary>Index into value of the point under the mouse, -1 when there is none.</summary>
        int CurrentPoint { get; set; }
        /// <summary>The series to plot: Double(series, point).</summary>
        object value { get; set; }
        /// <summary>One OLE colour per series (Integer()).</summary>
        object PlotColors { get; set; }
        PlotStyleEnum PlotStyle { get; set; }
        uint CtlBackColor { get; set; }
        bool UnZoom { get; set; }
        float GridPixW { get; set; }
        float GridPixH { get; set; }
        bool Enabled { get; set; }
        short Selected { get; set; }
        bool ZoomFollowsMouse { get; set; }
        bool PanUp { get; set; }
        bool PanDown { get; set; }
        int GridXDivs { get; set; }
        int GridYDivs { get; set; }
        int Width { get; set; }
        int iClick { get; set; }
    }

    /// <summary>
    /// Event interface of the chart class; the events reach the host through the
    /// __OscilloChartPro sink that AxOscilloChartPro connects.
    /// </summary>
    public interface __OscilloChartPro_Event {
    }
}
