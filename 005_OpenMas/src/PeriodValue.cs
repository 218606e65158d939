/*
 * Date part of a scheduled task's period, passed to the AddTask overloads together with PeriodType
 * and PeriodTime. The Month and Day setters throw a plain Exception outside their ranges, while
 * Week accepts any DayOfWeek value.
 */
using System;

namespace OpenMas
{
    /// <summary>
    /// 周期定时任务时间对象
    /// </summary>
    [Serializable]
    public class PeriodValue
    {
        /// <summary>
        /// The fields start at 0, which the setters would refuse, so an unset Month or Day reads as
        /// 0. The week field starts as Sunday.
        /// </summary>
        private int month;
        private int day;
        private DayOfWeek week;

        /// <summary>
        /// 月份
        /// </summary>
        public int Month
        {
            get
            {
                return month;
            }
            set
            {
                if(value>=1 && value <= 12)
                {
                    month = value;
                }
                else
                {
                    throw new Exception("月份(Month)必须在1~12之间。");
                }
            }
        }

        /// <summary>
        /// 日
        /// </summary>
        public int Day
        {
            get
            {
                return day;
            }
            set
            {
                // Checks only the range 1 to 31, not the month, so Day 31 is accepted even when
                // Month is 2.
                if (value >= 1 && value <= 31)
                {
                    day = value;
                }
                else
                {
                    throw new Exception("日(Day)必须在1~31之间。");
                }
            }
        }

        /// <summary>
        /// 星期
        /// </summary>
        public DayOfWeek Week
        {
            get
            {
                return week;
            }
            set
            {
                // No range check is made, so an integer cast to DayOfWeek outside its named values
                // is stored as is.
                week = value;
            }
        }
    }
}
