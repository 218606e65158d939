/*
 * Time of day for a scheduled task, passed to the AddTask overloads of ISms and IMms together with
 * a PeriodType and a PeriodValue. Each setter rejects an out-of-range value with a plain Exception
 * and keeps the old value.
 */
using System;

namespace OpenMas
{
    [Serializable]
    public class PeriodTime
    {
        /// <summary>
        /// All three fields start at 0, so an unset PeriodTime means 00:00:00.
        /// </summary>
        private int hour;
        private int minute;
        private int second;

        /// <summary>
        /// 小时
        /// </summary>
        public int Hour
        {
            get
            {
                return hour;
            }
            set
            {
                // Accepts 0 through 23; 24 throws instead of wrapping to the next day.
                if(value>=0 && value <= 23)
                {
                    hour = value;
                }
                else
                {
                    throw new Exception("小时(Hour)必须在0~23之间。");
                }
            }
        }

        /// <summary>
        /// 分钟
        /// </summary>
        public int Minute
        {
            get
            {
                return minute;
            }
            set
            {
                // Accepts 0 through 59; 60 throws instead of carrying into the hour.
                if(value>=0 && value <= 59)
                {
                    minute = value;
                }
                else
                {
                    throw new Exception("分钟(Minute)必须在0~59之间。");
                }
            }
        }

        /// <summary>
        /// 秒
        /// </summary>
        public int Second
        {
            get
            {
                return second;
            }
            set
            {
                // Accepts 0 through 59, so a leap second of 60 is rejected.
                if(value>=0 && value <= 59)
                {
                    second = value;
                }
                else
                {
                    throw new Exception("秒(Second)必须在0~59之间。");
                }
            }
        }
    }
}
