using System.ServiceModel;

namespace OpenMas
{
    /// <summary>
    /// SystemService平台服务类
    /// </summary>
    /// <example>
    /// 请为项目正确引用System.ServiceModel程序集；<br />
    /// <br />
    /// 示例：
    /// <code>
    /// SystemService systemServiceInfo = new SystemService("http://127.0.0.1:8123/sys");
    /// string applicationId = "<应用ID>";
    /// string password = "<密码>";
    /// SystemServiceInfo[] serviceInfos = systemServiceInfo.GetSystemService(applicationId, password)
    /// </code>
    /// <br />
    /// <br />
    /// 添加Web引用或Service引用
    /// <code>
    /// SystemServiceClient systemServiceInfo = new SystemServiceClient();
    /// string applicationId = "<应用ID>";
    /// string password = "<密码>";
    /// SystemServiceInfo[] serviceInfos = systemServiceInfo.GetSystemService(applicationId, password)
    /// </code>
    /// </example>
    public class SystemService : ISystemService
    {
        /// <summary>
        /// Client-side proxy for status and license queries.
        /// </summary>
        private ISystemService system;

        public SystemService(string serviceUrl)
        {
            EndpointAddress add = new EndpointAddress(serviceUrl);
            // An https URL turns on transport security; with http the application password travels
            // as plain text.
            BasicHttpBinding httpbind = new BasicHttpBinding(
                add.Uri.Scheme == System.Uri.UriSchemeHttps ? BasicHttpSecurityMode.Transport : BasicHttpSecurityMode.None);
            // The default reader quotas apply here, so a very large status reply may be rejected.
            ChannelFactory<ISystemService> chan = new ChannelFactory<ISystemService>(httpbind, add);
            system = chan.CreateChannel();
        }

        /// <summary>
        /// 获取平台运行信息
        /// </summary>
        /// <returns>运行信息对象</returns>
        public SystemServiceInfo[] GetSystemService(string applicationId, string password)
        {
            return system.GetSystemService(applicationId, password);
        }

        /// <summary>
        /// 获取当前平台License授权信息
        /// </summary>
        /// <returns></returns>
        public string GetLicenseInfo()
        {
            // Needs no credentials, unlike GetSystemService.
            return system.GetLicenseInfo();
        }
    }
}
