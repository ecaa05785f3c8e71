// Stands in for System.Windows.Forms.AxHost as the OscilloChartPro wrapper uses it: Mono's AxHost
// cannot host an ActiveX control, so this host makes the managed chart (OscilloChart) for the
// class id it is given, hands it out through GetOcx, and connects the wrapper's event sink to it.
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace OscilloChartStandIn
{
    public class OscilloChartHost : Control, ISupportInitialize
    {
        private readonly OscilloChart ocx;

        protected OscilloChartHost(string clsid)
        {
            if (new Guid(clsid) != typeof(OscilloChart).GUID)
                throw new System.Runtime.InteropServices.COMException("Class not registered: " + clsid);
            ocx = new OscilloChart();
            ocx.Dock = DockStyle.Fill;
            Controls.Add(ocx);
            AttachInterfaces();
            CreateSink();
        }

        /// <summary>Called once the control object exists (AxHost calls it when the control is created).</summary>
        protected virtual void AttachInterfaces() { }

        /// <summary>Called after AttachInterfaces to connect the event sink.</summary>
        protected virtual void CreateSink() { }

        protected object GetOcx() { return ocx; }

        /// <summary>The persisted control state from the form's resources; the chart keeps none.</summary>
        [Browsable(false)]
        public AxHost.State OcxState { get; set; }

        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>Child controls that a form adds to the host sit above the chart.</summary>
        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control != ocx) e.Control.BringToFront();
        }

        /// <summary>Connects a sink object to the chart's source interface.</summary>
        public class ConnectionPointCookie
        {
            public ConnectionPointCookie(object source, object sink, Type eventInterface)
            {
                OscilloChart chart = source as OscilloChart;
                if (chart == null || !eventInterface.IsInstanceOfType(sink))
                    throw new InvalidCastException("The object offers no connection point for " + eventInterface.Name);
                chart.Advise((OscilloChartProject.__OscilloChartPro)sink);
            }
        }
    }
}
