using System.ServiceModel;
namespace OpenMas
{
    /// <summary>
    /// 运行服务及获取端口服务接口
    /// </summary>
    [ServiceContract(
        Namespace = "http://openmas.meltato.com/sms"
    )]
    public interface ISystemService
    {
        /// <summary>
        /// 获取指定平台运行信息
        /// </summary>
        /// <param name="applicationId">应用ID</param>
        /// <param name="password">密码</param>
        /// <returns>运行信息集合</returns>
        [OperationContract(Name = "GetSystemService")]
        SystemServiceInfo[] GetSystemService(string applicationId, string password);

        /// <summary>
        /// 获取当前平台License授权信息
        /// </summary>
        /// <returns>授权信息</returns>
        [OperationContract(Name = "GetLicenseInfo")]
        string GetLicenseInfo();

    }
}
