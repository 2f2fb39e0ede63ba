using Microsoft.VisualBasic.CompilerServices;
namespace TblWrite
{
    [DesignerGenerated()]
    public partial class SFrm_HelpList : System.Windows.Forms.Form
    {
        public enum NSD_HELP_SEARCH_KIND_INDEX
        {
            GET_EQUAL = 0,
            GET_LT = 1,
            GET_GT = 2,
            GET_LT_EQUAL = 3,
            GET_GT_EQUAL = 4,
            GET_NOT_EQUAL = 5,
            GET_CONTAIN = 6,
            GET_NOTCONTAIN = 7,
            GET_FIRST_EQUAL = 8,
            GET_LAST_EQUAL = 9
        }
    }
}
