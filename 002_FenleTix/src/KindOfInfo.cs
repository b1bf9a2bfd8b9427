/*
 * Nine kinds of information; Max has the value 8, which equals the number of members before it.
 */
using System.Windows.Forms;

using Stax;
using Stax.UI;

namespace FenleTix
{
    public enum KindOfInfo
    {
        Name,
        Text,
        Measure,
        Options,
        Name_Text,
        Measure_Text,
        Info,
        HowTo,
        Max
    }
}
