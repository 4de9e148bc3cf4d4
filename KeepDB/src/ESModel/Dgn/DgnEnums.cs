using System;

/// <summary>The kinds of node in the designer's tree (Uo_Design, TvNodeKey "N" + number): 4 to 11 the
/// data standards' kinds in the order AddStd lists them.</summary>
public enum CESEnum_DesignTvType
{
    Folder = 0, StdAutoId = 5, StdDropDown = 6, StdList = 7, StdTree = 8, Std2dBarcode = 9, StdInfoCollection = 10
}

/// <summary>The kinds of class (cBOClass): template classes (ES_TmpClass) and the CAD writers' classes
/// of ES_CaxWriterClass (1 AutoCAD, 2 Pro/Engineer, 3 SolidWorks, as frmDgn_BOClassOrder names them).</summary>
public enum ESClassType { TmpClass = 0, CaxWriter = 1, CaxReader = 2, CaxCommon = 3, ViewClass = 4 }

/// <summary>When an auto-id starts its numbers again.</summary>
public enum CESEnum_IdReuse { emNoReuse = 0, emReuseAtAny, emReuseAtDay, emReuseAtMonth, emReuseAtYear }

/// <summary>The notices a workflow task sends.</summary>
public enum CESEnum_wftNoticeType { wfNoticeBegin = 1, wfNoticeFinished, wfNoticeReturned, wfNoticeOverDue, wfNoticeDelay, wfNoticeHurry }

public enum CESEnum_BOAciDeptScope { All = 0, SpecifiedDept = 1 }
/// <summary>Whom a right names (cBOAci.AuthBy, as cBOAci.enumAuthBy numbers it): a role or everyone (Obj), or a user.</summary>
public enum CESEnum_DgnScope { Obj = 0, User = 1 }
public enum CESEnum_TmpReadScope { All = 0 }
public enum CESEnum_DynamicLayout { BannerDynamicFlat = 0, BannerDynamicCompact = 1 }
public enum CESEnum_DataStdType { CESEnum_DataStdWork = 1, CESEnum_DataStdPerson = 2, CESEnum_DataStdPeople = 3 }
/// <summary>What a mobile function does.</summary>
public enum Enum_FuncOpType { FillTmp = 1, ShowTmpData = 2, CustomQuery = 3 }
public enum enumOpType { enumOpTypeView = 2 }

/// <summary>Which commands of the designer are open for the selected node or rows (Uo_Design); a value
/// that Init clears, copied as the designer merges the rows' states.</summary>
public struct DesignMenuState
{
    public bool Export, Import, bDB, bDataObj, bDel, bGAuth, bGChangeClass, bGClose, bGDel, bGDelData, bGDelFilter,
        bGDelWorkFlow, bGDesign, bGEdit, bGEditTmpWord, bGExec, bGExport, bGImport, bGIndex, bGInit, bGNew, bGNewTmp,
        bGOpen, bGOpened, bGOrdTmp, bGProp, bGRefers, bGReg, bGReplaceTmpFile, bGSaveAs, bGUnreg, bGUpd, bNew, bProp,
        bSortDown, bSortSave, bSortUp, bUnreg, classSort, newClass;

    public void Init() { this = new DesignMenuState(); }
}

/// <summary>Whether a host name or address is this machine.</summary>
public static class ComputerHelper
{
    public static bool IsLocalHost(string host)
    {
        string ip = "", name = "";
        return IsLocalHost(host, ref ip, ref name);
    }

    /// <summary>True when host is this machine; ip and name get its first address and its name.</summary>
    public static bool IsLocalHost(string host, ref string ip, ref string name)
    {
        try
        {
            System.Net.IPAddress[] a = System.Net.Dns.GetHostAddresses(string.IsNullOrEmpty(host) || host == "." ? "localhost" : host);
            name = System.Net.Dns.GetHostName();
            ip = a.Length > 0 ? a[0].ToString() : "";
            System.Collections.Generic.List<System.Net.IPAddress> mine = new System.Collections.Generic.List<System.Net.IPAddress>(System.Net.Dns.GetHostAddresses(name));
            foreach (System.Net.IPAddress x in a)
                if (System.Net.IPAddress.IsLoopback(x) || mine.Contains(x)) return true;
            return false;
        }
        catch (Exception) { return false; }
    }
}
