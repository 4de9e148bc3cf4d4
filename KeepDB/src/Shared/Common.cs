namespace ESCore3.Public
{
    /// <summary>
    /// Constants of CesDebug's unit-test log: it is written only where its folder exists.
    /// </summary>
    public static class Common
    {
        public const string C_DC_LOG_PATH = "c:\\1\\";
        public const string C_DC_LOG_FILE = "ces_dc_log.txt";
    }
}
