/*
 * Holds one private AirSocket reference as its only state.
 */
using System.Windows.Forms;
using javax.jmdns;
using Microsoft.VisualBasic;

namespace quameVik.Android
{
    public class AirServerData
    {
        private AirSocket socket;
    }
}
