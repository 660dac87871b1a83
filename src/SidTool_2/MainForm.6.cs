using System.Windows.Forms;
using System.Web;
using System.Web.Script.Serialization;

namespace SidTool_2
{
    public partial class MainForm : Form
    {
    }
}
