// Stands in for BIMP_SN.dll, the maker's serial-number (licence) check. The real check can't be had
// here and nothing may pass it: every serial is answered as not valid.
using System.Windows.Forms;

namespace BIMP_SN
{
    public static class Sn_Class
    {
        /// <summary>Result of check_int for a serial that is not valid (the program then offers registration).</summary>
        public const int Invalid = 3;

        /// <summary>Checks a serial typed in for the station; tells the user and answers false.</summary>
        public static bool check(string serial, string cmpNo, string cmpName, string date, int mode)
        {
            MessageBox.Show("序列号无效!", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            return false;
        }

        /// <summary>Checks the stored serial of the station without a message.</summary>
        public static int check_int(string serial, string cmpNo, string cmpName, string date, int mode)
        {
            return Invalid;
        }
    }
}
