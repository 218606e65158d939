namespace OpenMas
{
    using System;

    /// <summary>
    /// 发送优先级
    /// </summary>
    [Serializable]
    public enum Priority
    {
        /// <summary>
        /// 低
        /// </summary>
        Low = 0,

        /// <summary>
        /// 正常
        /// </summary>
        Normal = 1,

        /// <summary>
        /// 高
        /// </summary>
        High = 2
    }
}
