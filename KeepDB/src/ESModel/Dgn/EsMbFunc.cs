using System;
using System.Collections.Generic;
using CLDBCommon;

namespace ESMbCore
{
    /// <summary>A mobile function (ES_MbFunc): it fills a template, shows a template's data or runs a custom query (linkId, linkType of CESEnum_objType).</summary>
    public class EsMbFunc : ESRepoBase
    {
        public int funcId;
        public string funcNo = "";
        public string funcName = "";
        public string linkId = "";
        public string linkName = "";
        public int linkType;
        public Enum_FuncOpType opType;

        /// <summary>The last error, for ErrorControl.EchoError.</summary>
        public BaseDBOperator Err { get { return this; } }

        public bool Delete(int id)
        {
            return _Exec("delete from ES_MbFunc where FuncId=?", ESUserRepo.Pars("FuncId", ESDataTypes.ESDtInt4, id));
        }
    }

    /// <summary>The mobile functions, with the name of the template or query each opens.</summary>
    public class EsMbFuncs : ESRepoBase
    {
        public List<EsMbFunc> List = new List<EsMbFunc>();
        public int Count { get { return List.Count; } }

        public bool GetAll()
        {
            try
            {
                List.Clear();
                using (IESRecordset rs = m_oDba.ExecQuery("select f.FuncId,f.FuncNo,f.FuncName,f.LinkId,coalesce(o.Name,'') as LinkName,f.LinkType,f.OpType from ES_MbFunc f left join ES_Obj o on o.RtId=f.LinkId and o.ObjType=f.LinkType order by f.FuncNo"))
                    for (; !rs.eof; rs.MoveNext()) List.Add(ESModelRow.Fill(new EsMbFunc(), rs));
                return true;
            }
            catch (Exception ex) { SetErr(ex); return false; }
        }
    }
}
