/*
 * Serializable snapshot of one service's runtime state. ISystemService.GetSystemService returns an
 * array of these, and each one holds the service's threads as ThreadEntity items. Both classes are
 * plain holders: every property reads and writes its backing field with no checks or conversion.
 */
namespace OpenMas
{
    using System;

    /// <summary>
    /// 服务运行信息
    /// </summary>
    [Serializable]
    public class SystemServiceInfo
    {
        #region 字段
        private string _serverName;

        private string _serviceName;

        /// <summary>
        /// A long rather than an int, so values above 2,147,483,647 bytes fit.
        /// </summary>
        private long _memorySize;

        /// <summary>
        /// Kept as text, not DateTime, so nothing here parses or checks the format; a reader must
        /// parse it.
        /// </summary>
        private string _createTime;

        /// <summary>
        /// An int, so it holds whole percents only, and no range check keeps it within 0 to 100.
        /// </summary>
        private int _cpuPercent;

        /// <summary>
        /// A long, so large totals of CPU time do not overflow.
        /// </summary>
        private long _totalCpuTime;

        /// <summary>
        /// Null until it is set, so check for null before reading the thread list.
        /// </summary>
        private ThreadEntity[] _serviceThreads;
        #endregion 字段

        #region 属性
        /// <summary>
        /// 服务器名称
        /// </summary>
        public string ServerName
        {
            get
            {
                return _serverName;
            }
            set
            {
                _serverName = value;
            }
        }

        /// <summary>
        /// 服务名称,取值：SMSCenter,MMSCenter,ClientAccess
        /// </summary>
        public string ServiceName
        {
            get
            {
                return _serviceName;
            }
            set
            {
                _serviceName = value;
            }
        }

        /// <summary>
        /// 服务占用内存大小，单位：Byte
        /// </summary>
        public long MemorySize
        {
            get
            {
                return _memorySize;
            }
            set
            {
                _memorySize = value;
            }
        }

        /// <summary>
        /// 服务创建时间，格式：yyyy-MM-dd HH:mm:ss
        /// </summary>
        public string CreateTime
        {
            get
            {
                return _createTime;
            }
            set
            {
                _createTime = value;
            }
        }

        /// <summary>
        /// CPU百分比
        /// </summary>
        public int CpuPercent
        {
            get
            {
                return _cpuPercent;
            }
            set
            {
                _cpuPercent = value;
            }
        }

        /// <summary>
        /// 服务总计CPU时间，单位：s
        /// </summary>
        public long TotalCpuTime
        {
            get
            {
                return _totalCpuTime;
            }
            set
            {
                _totalCpuTime = value;
            }
        }

        /// <summary>
        /// 线程列表
        /// </summary>
        public ThreadEntity[] ServiceThreads
        {
            get
            {
                return _serviceThreads;
            }
            set
            {
                _serviceThreads = value;
            }
        }
        #endregion 属性
    }

    /// <summary>
    /// One thread of a service: a name and a running flag, which start as null and false until set.
    /// </summary>
    [Serializable]
    public class ThreadEntity
    {
        #region 字段
        private bool _isRunning;

        private string _threadName;
        #endregion 字段

        #region 属性
        /// <summary>
        /// IsRunning
        /// </summary>
        public bool IsRunning
        {
            get
            {
                return _isRunning;
            }
            set
            {
                _isRunning = value;
            }
        }

        /// <summary>
        /// ThreadName
        /// </summary>
        public string ThreadName
        {
            get
            {
                return _threadName;
            }
            set
            {
                _threadName = value;
            }
        }
        #endregion 属性
    }
}
