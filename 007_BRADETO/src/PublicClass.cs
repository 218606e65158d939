/*
 * Holds one shared DMS connection string, empty until something assigns it.
 */
namespace BRADETO
{
    public static class PublicClass
    {
        public static string DMSConnectString = string.Empty; //存储DMS数据库连接串
    }
}
