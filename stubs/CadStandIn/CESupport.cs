// Stands in for the product's add-in object that runs inside the CAD program (CEAcadServerNN.
// CESupportNN, CESwServer18.CESwServer18): it keeps what it is told (data dictionary, window
// handle, event source, menu, the open drawings) and lists every call with its arguments in Calls.
using System;
using System.Collections.Generic;
using System.IO;

namespace CadStandIn
{
    public class CESupport
    {
        public CESupport(string progId)
        {
            ProgId = progId;
        }

        public string ProgId { get; private set; }
        public string DD { get; private set; }
        public string CaxHandle { get; private set; }
        public object EventSrc { get; private set; }
        public string Menu { get; private set; }
        public string errDescription { get; private set; }

        /// <summary>Each call as "Name(arg1|arg2)", in order.</summary>
        public readonly List<string> Calls = new List<string>();

        /// <summary>The drawings open in the CAD program, full paths.</summary>
        public readonly List<string> OpenFiles = new List<string>();

        /// <summary>False after Disconnect or when the CAD program has ended.</summary>
        public bool ConnIsValid { get; private set; } = true;

        public void SetDD(string dd) { Log("SetDD", dd); DD = dd; }
        public void SetCaxHandle(string handle) { Log("SetCaxHandle", handle); CaxHandle = handle; }
        public void SetEventSrc(object eventSrc) { Log("SetEventSrc", eventSrc == null ? "" : eventSrc.GetType().Name); EventSrc = eventSrc; }
        public void CreateMenu(string menuDef) { Log("CreateMenu", menuDef); Menu = menuDef; }

        public void OpenFile(string filePath)
        {
            Log("OpenFile", filePath);
            if (!File.Exists(filePath))
                throw new FileNotFoundException(filePath);
            if (!OpenFiles.Contains(filePath))
                OpenFiles.Add(filePath);
        }

        /// <summary>Reads the named tables of the open drawing into the local database file.</summary>
        public void RefreshTable(string tableNames, string dbFile)
        {
            Log("RefreshTable", tableNames, dbFile);
        }

        /// <summary>Writes the named tables from the local database file into the open drawing.</summary>
        public void UpdateTable(string tableNames, string dbFile)
        {
            Log("UpdateTable", tableNames, dbFile);
        }

        public void SaveFile(string filePath)
        {
            Log("SaveFile", filePath);
            if (!OpenFiles.Contains(filePath))
                errDescription = filePath + " is not open.";
        }

        public void CloseFile(string filePath)
        {
            Log("CloseFile", filePath);
            OpenFiles.Remove(filePath);
        }

        public void Disconnect()
        {
            Log("Disconnect");
            ConnIsValid = false;
        }

        private void Log(string name, params string[] args)
        {
            Calls.Add(name + "(" + string.Join("|", args) + ")");
        }
    }
}
