using System;
using System.Windows.Forms;

namespace SoWavFilter
{
    /// <summary>
    /// Asks the name of a new filter preset. After OK, newName holds the name typed.
    /// </summary>
    public partial class frmNewFilterName : Form
    {
        public string newName;

        public frmNewFilterName()
        {
            InitializeComponent();
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            newName = txtName.Text;
        }
    }
}
