using System.Collections.Generic;

namespace CLDBCommon
{
    /// <summary>A data filter: its conditions joined by op ("and"/"or").</summary>
    public class CESType_DataFilterCond
    {
        public string op = "";
        public List<CESType_DataFilterCondItem> CondList = new List<CESType_DataFilterCondItem>();
    }
}
