// Stand-in for the ActiveX hosting that Mono's AxHost lacks: there its CreateHandle throws
// NotSupportedException, GetOcx stays null and PropsValid and the OLE font conversion throw
// NotImplementedException. AxAir derives from this class. Where AxHost can create the control,
// every member passes to AxHost; where it can't, the handle is left uncreated and AxAir's own
// AttachInterfaces gets an AirGauge as its ocx.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace AxAIRLib {

    public class AirHost : AxHost {

        private AirGauge gauge;

        protected AirHost(string clsid) : base(clsid) {
        }

        protected override void CreateHandle() {
            try {
                base.CreateHandle();
            }
            catch (NotSupportedException) {
                if (gauge == null) {
                    gauge = new AirGauge(this);
                    AttachInterfaces();
                }
            }
        }

        public new object GetOcx() {
            return gauge ?? base.GetOcx();
        }

        public new bool PropsValid() {
            return gauge == null && base.PropsValid();
        }

        protected static new object GetIFontFromFont(Font font) {
            try {
                return AxHost.GetIFontFromFont(font);
            }
            catch (NotImplementedException) {
                return null;
            }
        }
    }
}
