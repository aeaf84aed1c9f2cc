/*
 * A bare Windows Forms control whose one method returns 1.
 */
using System.Windows.Forms;

namespace FENRALIX
{
    internal class DummyControl : Control
    {
        public int dummy()
        {
            return 1;
        }
    }
}
