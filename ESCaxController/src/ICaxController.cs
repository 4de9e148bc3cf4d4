using CesCaxEventSrc;

namespace ESCaxController
{
    /// <summary>
    /// One connection to a running CAD program and the product's add-in loaded into it; the factory
    /// keeps one per CAD main window (HandleOfCaxApp).
    /// </summary>
    public interface ICaxController
    {
        int ErrNumber { get; set; }
        string ErrDesc { get; set; }
        string HandleOfCaxApp { get; set; }
        int DocType { get; set; }
        string EsCaxVersion { get; set; }

        bool ConnectApplication(bool getExistsCaxApp, string caxVersion, string appName, CCaxEventSrcClass caxEventSrc, string workDir);
        bool ConnIsValid();
        void Release();
        void Disconnect();
        bool CreateMenu(string menuDef);
        bool OpenFile(string filePath);
        bool RefreshTable(string tableNames, string dbFileName);
        bool UpdateTable(string tableNames, string dbFileName);
        bool SaveFile(string filePath);
        bool CloseFile(string filePath);
        string GetDependencies(string filePath);
    }
}
