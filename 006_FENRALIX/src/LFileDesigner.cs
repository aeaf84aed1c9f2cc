using System.ComponentModel;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using System.ComponentModel.Design;

namespace FENRALIX
{
    /// <summary>
    /// Designer for control 'LFile'. Only for internal use
    /// </summary>
    internal class LFileDesigner : ControlDesigner
    {
        /// <summary>
        /// Create a new instance of LFileDesigner
        /// </summary>
        public LFileDesigner()
        {
        }
    }
}
