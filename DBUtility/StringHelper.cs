// In the global namespace: Crs and BRADETO call StringHelper without a using of DBUtility.
/// <summary>Cleans text that is put into SQL literals.</summary>
public static class StringHelper
{
    /// <summary>Drops single quotes; null gives "".</summary>
    public static string ChkSQL(string str)
    {
        return str == null ? "" : str.Replace("'", "");
    }
}
