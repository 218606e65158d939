namespace OpenMas
{
    /// <summary>
    /// 定时任务周期类型
    /// </summary>
    public enum PeriodType
    {
        /// <summary>
        /// 年
        /// </summary>
        Year = 0,

        /// <summary>
        /// 月
        /// </summary>
        Month = 1,

        /// <summary>
        /// 周
        /// </summary>
        Week = 2,

        /// <summary>
        /// 日
        /// </summary>
        Day = 3
    }
}
