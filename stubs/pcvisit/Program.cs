// Stand-in for pcvisit (remote support): a window that tells that no remote session can be opened here.
using System.Windows.Forms;

namespace pcvisit
{
    internal static class Program
    {
        private static void Main() =>
            MessageBox.Show("Fernwartung: keine Sitzung, es ist kein Support-Server erreichbar.", "pcvisit");
    }
}
