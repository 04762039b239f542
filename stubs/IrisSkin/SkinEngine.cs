// Stand-in for Sunisoft.IrisSkin's SkinEngine, a commercial skin renderer that no package
// registry serves. It keeps the settings that Form1 gives it and applies no skin.
namespace Sunisoft.IrisSkin {
    using System.IO;
    using System.Windows.Forms;

    public class SkinEngine {
        public SkinEngine(Control owner) {
        }

        public string SerialNumber { get; set; }

        public string SkinFile { get; set; }

        public Stream SkinStreamMain { get; set; }
    }
}
