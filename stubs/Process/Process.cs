// Stand-in for System.Diagnostics.Process.Start(address), compiled in where the runtime's own
// fails to open an address (Mono). It hands the address to the desktop's xdg-open.
namespace System.Diagnostics {
    using Microsoft.VisualBasic;

    internal static class Process {
        public static void Start(string fileName) {
            Interaction.Shell("xdg-open \"" + fileName + "\"", AppWinStyle.NormalFocus, false, -1);
        }
    }
}
