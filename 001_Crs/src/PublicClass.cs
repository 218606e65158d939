/*
 * Static helpers shared program-wide: a stored connection string, a quote-stripping text cleaner
 * and a lenient string-to-decimal converter.
 */
using System;
using System.Windows.Forms;

namespace Crs
{
    public static class PublicClass
    {
        public static string DMSConnectString = string.Empty; //存储数据库连接串
        public static string ChkSQL(string str)
        {
            if (str == null) { return ""; }

            else
            {
                // Single quotes are deleted, not escaped; null yields an empty string.
                return str.Replace("'", "");


            }

        }
        /// <summary>

        /// 字符型数据转换为Decimal型,并按len截断

        /// </summary>

        public static decimal StringToDecimal(string num, int len)
        {
            decimal rate = 0;
            try
            {
                // Rounds half to even, so "2.345" with len 2 gives 2.34; any conversion failure
                // returns 0.
                rate = decimal.Round(Convert.ToDecimal(num), len);
            }
            catch { }

            return rate;

        }

    }
}
