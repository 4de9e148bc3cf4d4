using System;
using System.Collections.Generic;
using System.IO;
using CLDBCommon;

/// <summary>Which commands of system management's menus and toolbar the selected node and row offer.</summary>
public class SMMenuState
{
    public bool bBatchOptions;
    public bool bChgDept;
    public bool bChgPwd;
    public bool bClassSort;
    public bool bCompanyInfo;
    public bool bDel;
    public bool bDelEmail;
    public bool bDomain;
    public bool bExportToExcel;
    public bool bExportToTxt;
    public bool bGApprove;
    public bool bGAuth;
    public bool bGClear;
    public bool bGDel;
    public bool bGDelAll;
    public bool bGExc;
    public bool bGFpGather;
    public bool bGHandover;
    public bool bGManage;
    public bool bGNFSAuth;
    public bool bGProp;
    public bool bGSetDft;
    public bool bGSetting;
    public bool bGStop;
    public bool bGUnlock;
    public bool bImport;
    public bool bLDAP;
    public bool bMailResend;
    public bool bManage;
    public bool bNFSAuth;
    public bool bNew;
    public bool bNewClass;
    public bool bProp;
    public bool bRePwd;
    public bool bRoolback;
    public bool bSavePicOrLinkInNFS;
    public bool bSearchIm;
    public bool bSearchLog;
    public bool bSearchMail;
    public bool bSendAgain;
    public bool bSetDft;
    public bool bSort;
    public bool bUserAddProp;
    public bool bUserAuth;

    /// <summary>Offers nothing.</summary>
    public void Init()
    {
        bBatchOptions = false;
        bChgDept = false;
        bChgPwd = false;
        bClassSort = false;
        bCompanyInfo = false;
        bDel = false;
        bDelEmail = false;
        bDomain = false;
        bExportToExcel = false;
        bExportToTxt = false;
        bGApprove = false;
        bGAuth = false;
        bGClear = false;
        bGDel = false;
        bGDelAll = false;
        bGExc = false;
        bGFpGather = false;
        bGHandover = false;
        bGManage = false;
        bGNFSAuth = false;
        bGProp = false;
        bGSetDft = false;
        bGSetting = false;
        bGStop = false;
        bGUnlock = false;
        bImport = false;
        bLDAP = false;
        bMailResend = false;
        bManage = false;
        bNFSAuth = false;
        bNew = false;
        bNewClass = false;
        bProp = false;
        bRePwd = false;
        bRoolback = false;
        bSavePicOrLinkInNFS = false;
        bSearchIm = false;
        bSearchLog = false;
        bSearchMail = false;
        bSendAgain = false;
        bSetDft = false;
        bSort = false;
        bUserAddProp = false;
        bUserAuth = false;
    }
}

/// <summary>
/// Column numbers and tree node kinds system management's grids use (node kinds as SMTvType's:
/// Mail 14, Mail_Send 18 ...).
/// </summary>
public enum DesignNodeId
{
    userMan = 1,
    userMan_USER = 2,
    NFS_dl = 1,
    NFS_dl_folder = 2,
    Mail = 14,
    Mail_Send = 18,
    Mail_sendWeek = 19,
    Mail_sendMonth = 20,
    Mail_SearchResult = 21
}

/// <summary>The column of a network file store folder's name.</summary>
public enum CES_NFS_DL_txtA
{
    txtA0 = 2
}

/// <summary>What a network file store folder holds: the users' files or the system's data.</summary>
public enum CfolderUseFor
{
    User = 0,
    System = 1
}

/// <summary>A user additional property (ES_UserAddPropSetting); RealName "[APFn]".</summary>
public class ESUserAddPropSetting
{
    public int Id;
    public string Name = "";
    public string RealName = "";
    public int DataType;
    public CESEnum_BaseType BaseType;
    public string DefaultVal = "";
    /// <summary>Length.</summary>
    public int L;
    public int StdId;
    public string StdName = "";
}

public class ESUserAddPropSettings : List<ESUserAddPropSetting>
{
    public void RemoveById(int id)
    {
        RemoveAll(s => s.Id == id);
    }
}

public class ESUserAddPropSettingRepo : ESRepoBase
{
    public ESUserAddPropSettings GetAll()
    {
        try
        {
            ESUserAddPropSettings l = new ESUserAddPropSettings();
            using (IESRecordset rs = m_oDba.ExecQuery("select * from ES_UserAddPropSetting order by Id"))
                for (; !rs.eof; rs.MoveNext()) l.Add(ESModelRow.Fill(new ESUserAddPropSetting(), rs));
            return l;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }
}

/// <summary>A user's signature image (ES_Signature); SignatureFilePath: where it is read from.</summary>
public class ESSignature
{
    public int SignId;
    public int UserId;
    public string SignDesc = "";
    public string SignatureName = "";
    public string SignatureFilePath = "";
}

public class ESSignatures : List<ESSignature>
{
}

public class ESSignatureRepo : ESRepoBase
{
    /// <summary>The user's signatures, each image written to a file of the temp folder.</summary>
    public ESSignatures GetUserSign(int userId)
    {
        try
        {
            ESSignatures l = new ESSignatures();
            using (IESRecordset rs = m_oDba.ExecQuery("select SignId,UserId,SignDesc,SignatureName,Img from ES_Signature where UserId=? order by SignId", ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, userId)))
            {
                for (; !rs.eof; rs.MoveNext())
                {
                    ESSignature s = ESModelRow.Fill(new ESSignature(), rs);
                    byte[] img = rs.get_fields("Img") as byte[];
                    if (img != null)
                    {
                        s.SignatureFilePath = Path.Combine(Path.GetTempPath(), "ESSign" + s.SignId + Path.GetExtension(s.SignatureName));
                        File.WriteAllBytes(s.SignatureFilePath, img);
                    }
                    l.Add(s);
                }
            }
            return l;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>Stores the signature with the image of its file; id: the new signature's.</summary>
    public bool Save(ESSignature s, ref int id)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select coalesce(max(SignId),0)+1 as Id from ES_Signature"))
                id = rs.get_fieldsInt("Id");
            s.SignId = id;
            return _Exec("insert into ES_Signature (SignId,UserId,SignDesc,SignatureName,Img) values (?,?,?,?,?)", ESUserRepo.Pars("SignId", ESDataTypes.ESDtInt4, id,
                "UserId", ESDataTypes.ESDtInt4, s.UserId, "SignDesc", ESDataTypes.ESDtString, s.SignDesc ?? "", "SignatureName", ESDataTypes.ESDtString, s.SignatureName ?? "",
                "Img", ESDataTypes.DB_BLOB, File.ReadAllBytes(s.SignatureFilePath)));
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    public bool Delete(string signId)
    {
        return _Exec("delete from ES_Signature where SignId=?", ESUserRepo.Pars("SignId", ESDataTypes.ESDtInt4, Convert.ToInt32(signId)));
    }
}
