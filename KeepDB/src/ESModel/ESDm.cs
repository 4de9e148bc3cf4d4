using System;
using System.Collections.Generic;
using System.IO;
using CLDBCommon;

namespace ESDm
{
    /// <summary>
    /// The document management settings of this client: the local folder documents are checked
    /// out to.
    /// </summary>
    public class DmSetting
    {
        /// <summary>The work folder: ESDmWork in the temp folder.</summary>
        public string GetWorkDir()
        {
            return Path.Combine(Path.GetTempPath(), "ESDmWork");
        }
    }

    /// <summary>
    /// The document management of the session, on its settings; made while the client signs in.
    /// </summary>
    public class DmController
    {
        private readonly DmSetting m_oSetting;

        public DmController(DmSetting setting)
        {
            m_oSetting = setting;
            Directory.CreateDirectory(setting.GetWorkDir());
        }
    }

    public enum CESENUM_DMFOLDER_FILTER
    {
        EnumDmFolder_Id = 1,
        EnumDmFolder_Path = 2
    }

    public enum CESENUM_DmDocState
    {
        EnumDmDocStateEmpty = 0,
        EnumDmDocStateCheckIn = 1,
        EnumDmDocStateCheckOut = 2
    }

    /// <summary>
    /// A folder of the document store (ES_DmFolder). A repository is a folder without parent; its
    /// own id is the repositoryId of every folder in it. pathName: the names from the repository
    /// down, separated by backslashes; pathId: the ids alike.
    /// </summary>
    public class DmFolder : ESRepoBase
    {
        public int folderId;
        public string folderName = "";
        public string pathName = "";
        public string pathId = "";
        public int repositoryId;
        public int parentFolderId;
        public string parentFolderName = "";
        public string parentPathId = "";
        public string parentPathName = "";
        public string description = "";

        public DmFolder(CESTypeConnState st, string otherDB)
        {
            Connect(st, otherDB);
        }

        /// <summary>The folder by id or by path; false and error 20011 when there is none.</summary>
        public bool GetOne(object key, CESENUM_DMFOLDER_FILTER by)
        {
            try
            {
                string where = by == CESENUM_DMFOLDER_FILTER.EnumDmFolder_Path ? "PathName=?" : "FolderId=?";
                using (IESRecordset rs = m_oDba.ExecQuery("select FolderId,FolderName,PathName,PathId,RepositoryId,ParentFolderId,Description from ES_DmFolder where " + where,
                    ESUserRepo.Pars("Key", by == CESENUM_DMFOLDER_FILTER.EnumDmFolder_Path ? ESDataTypes.ESDtString : ESDataTypes.ESDtInt4, key)))
                {
                    if (rs.eof)
                    {
                        SetErr("文件夹不存在", 20011, CESEnum_ErrType.Customed);
                        return false;
                    }
                    folderId = rs.get_fieldsInt("FolderId");
                    folderName = rs.get_fieldsText("FolderName");
                    pathName = rs.get_fieldsText("PathName");
                    pathId = rs.get_fieldsText("PathId");
                    repositoryId = rs.get_fieldsInt("RepositoryId");
                    parentFolderId = rs.get_fieldsInt("ParentFolderId");
                    description = rs.get_fieldsText("Description");
                }
                return true;
            }
            catch (Exception ex)
            {
                SetErr(ex);
                return false;
            }
        }

        /// <summary>The folders under parentId (0: the repositories), by name.</summary>
        public List<DmFolder> GetSubFolders(int parentId)
        {
            List<DmFolder> l = new List<DmFolder>();
            try
            {
                using (IESRecordset rs = m_oDba.ExecQuery("select FolderId,FolderName,PathName,RepositoryId from ES_DmFolder where ParentFolderId=? order by FolderName", ESUserRepo.Pars("ParentFolderId", ESDataTypes.ESDtInt4, parentId)))
                {
                    for (; !rs.eof; rs.MoveNext())
                        l.Add(new DmFolder(m_oConnState, "") { folderId = rs.get_fieldsInt("FolderId"), folderName = rs.get_fieldsText("FolderName"), pathName = rs.get_fieldsText("PathName"), repositoryId = rs.get_fieldsInt("RepositoryId"), parentFolderId = parentId });
                }
                return l;
            }
            catch (Exception ex)
            {
                SetErr(ex);
                return null;
            }
        }

        /// <summary>A new name and description; the paths of the folder and all below it follow the name.</summary>
        public bool SaveProp(string name, string desc)
        {
            string newPath = pathName.Substring(0, pathName.Length - folderName.Length) + name;
            if (!_Exec("update ES_DmFolder set PathName=concat(?,substring(PathName,?)) where PathName=? or left(PathName,?)=?",
                ESUserRepo.Pars("NewPath", ESDataTypes.ESDtString, newPath, "From", ESDataTypes.ESDtInt4, pathName.Length + 1, "Path", ESDataTypes.ESDtString, pathName,
                    "Len", ESDataTypes.ESDtInt4, pathName.Length + 1, "Below", ESDataTypes.ESDtString, pathName + "\\")))
                return false;
            if (!_Exec("update ES_DmFolder set FolderName=?,Description=? where FolderId=?",
                ESUserRepo.Pars("FolderName", ESDataTypes.ESDtString, name, "Description", ESDataTypes.ESDtString, desc ?? "", "FolderId", ESDataTypes.ESDtInt4, folderId)))
                return false;
            folderName = name;
            pathName = newPath;
            description = desc ?? "";
            return true;
        }

        /// <summary>Adds the folder under its parent (the fields set beforehand); folderId and pathId come back.</summary>
        public bool Save()
        {
            try
            {
                if (!_Exec("insert into ES_DmFolder (FolderName,PathName,PathId,RepositoryId,ParentFolderId) values (?,?,'',?,?)",
                    ESUserRepo.Pars("FolderName", ESDataTypes.ESDtString, folderName, "PathName", ESDataTypes.ESDtString, pathName,
                        "RepositoryId", ESDataTypes.ESDtInt4, repositoryId, "ParentFolderId", ESDataTypes.ESDtInt4, parentFolderId)))
                    return false;
                using (IESRecordset rs = m_oDba.ExecQuery("select FolderId from ES_DmFolder where PathName=?", ESUserRepo.Pars("PathName", ESDataTypes.ESDtString, pathName)))
                    folderId = rs.get_fieldsInt("FolderId");
                pathId = parentPathId + "\\" + folderId;
                return _Exec("update ES_DmFolder set PathId=? where FolderId=?",
                    ESUserRepo.Pars("PathId", ESDataTypes.ESDtString, pathId, "FolderId", ESDataTypes.ESDtInt4, folderId));
            }
            catch (Exception ex)
            {
                SetErr(ex);
                return false;
            }
        }
    }

    /// <summary>A document of the store (ES_DmDoc): its names, CAD type, check-out state and content.</summary>
    public class DmDoc : ESRepoBase
    {
        public int docId;
        public int folderId;
        public string docName = "";
        public string filenameUser = "";
        public string ext = "";
        public int caxDocType;
        public CESENUM_DmDocState state;
        public int checkoutById;
        public string CheckOut_kk = "";
        /// <summary>The check-out key this machine keeps; empty: checked out elsewhere or not at all.</summary>
        public string LocalCheckOut_kk = "";
        public string CheckOutComputerName = "";
        public string CheckOutComputerIp = "";
        public int fileSize;
        public DateTime updTime;

        public DmDoc(CESTypeConnState st)
        {
            Connect(st);
        }

        /// <summary>
        /// Writes the content to path\filenameUser (an existing file only with overwrite); error
        /// 20210 when the document has no content (a doubtful document), 20209 when it can't be written.
        /// </summary>
        public bool DownLoad(string path, bool checkOut, bool overwrite)
        {
            string file = Path.Combine(path, filenameUser);
            try
            {
                using (IESRecordset rs = m_oDba.ExecQuery("select Content from ES_DmDoc where DocId=?", ESUserRepo.Pars("DocId", ESDataTypes.ESDtInt4, docId)))
                {
                    byte[] content = rs.eof ? null : rs.get_fields("Content") as byte[];
                    if (content == null)
                    {
                        SetErr("文档内容不存在：" + filenameUser, 20210, CESEnum_ErrType.Customed);
                        return false;
                    }
                    if (File.Exists(file) && !overwrite)
                    {
                        SetErr("文件已存在：" + file, 20209, CESEnum_ErrType.Customed);
                        return false;
                    }
                    File.WriteAllBytes(file, content);
                }
                return true;
            }
            catch (Exception ex)
            {
                SetErr(ex.Message, 20209, CESEnum_ErrType.Customed);
                return false;
            }
        }
    }

    /// <summary>Documents read together (by ids, or the documents of a folder).</summary>
    public class DmDocs : ESRepoBase
    {
        private readonly List<DmDoc> m_lDocs = new List<DmDoc>();
        internal const string cstCols = "DocId,FolderId,DocName,FileNameUser,Ext,CaxDocType,State,CheckOutById,CheckOut_kk,CheckOutComputerName,CheckOutComputerIp,FileSize,UpdTime";

        public DmDocs(CESTypeConnState st, string otherDB, bool other)
        {
            Connect(st, otherDB);
        }

        public int Count { get { return m_lDocs.Count; } }
        public DmDoc this[int index] { get { return m_lDocs[index]; } }
        public void Remove(int index) { m_lDocs.RemoveAt(index); }

        /// <summary>The documents of the comma-separated ids, in id order.</summary>
        public bool GetDocsByIds(string ids)
        {
            cESParams ps = new cESParams();
            List<string> marks = new List<string>();
            foreach (string id in (ids ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
            {
                ps.SetValue(-1, "Id" + marks.Count, Convert.ToInt32(id), ESDataTypes.ESDtInt4, false);
                marks.Add("?");
            }
            if (marks.Count == 0) return true;
            return Read("DocId in (" + string.Join(",", marks) + ") order by DocId", ps);
        }

        /// <summary>The documents related to record rcId (ES_DmDocRela), in id order.</summary>
        public bool GetDocsOfCase(string rcId)
        {
            return Read("DocId in (select DocId from ES_DmDocRela where RcId=?) order by DocId", ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, rcId));
        }

        /// <summary>The documents of a folder, ordered by orderBy (a column of ES_DmDoc, with asc/desc).</summary>
        public bool GetDocsOfFolder(int folderId, string orderBy)
        {
            return Read("FolderId=? order by " + (string.IsNullOrEmpty(orderBy) ? "DocId" : orderBy), ESUserRepo.Pars("FolderId", ESDataTypes.ESDtInt4, folderId));
        }

        private bool Read(string where, cESParams ps)
        {
            try
            {
                m_lDocs.Clear();
                using (IESRecordset rs = m_oDba.ExecQuery("select " + cstCols + " from ES_DmDoc where " + where, ps))
                {
                    for (; !rs.eof; rs.MoveNext())
                    {
                        DmDoc d = new DmDoc(m_oConnState);
                        d.docId = rs.get_fieldsInt("DocId");
                        d.folderId = rs.get_fieldsInt("FolderId");
                        d.docName = rs.get_fieldsText("DocName");
                        d.filenameUser = rs.get_fieldsText("FileNameUser");
                        d.ext = rs.get_fieldsText("Ext");
                        d.caxDocType = rs.get_fieldsInt("CaxDocType");
                        d.state = (CESENUM_DmDocState)rs.get_fieldsInt("State");
                        d.checkoutById = rs.get_fieldsInt("CheckOutById");
                        d.CheckOut_kk = rs.get_fieldsText("CheckOut_kk");
                        d.CheckOutComputerName = rs.get_fieldsText("CheckOutComputerName");
                        d.CheckOutComputerIp = rs.get_fieldsText("CheckOutComputerIp");
                        d.fileSize = rs.get_fieldsInt("FileSize");
                        if (!rs.get_fieldIsNull("UpdTime")) d.updTime = Convert.ToDateTime(rs.get_fields("UpdTime"));
                        m_lDocs.Add(d);
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                SetErr(ex);
                return false;
            }
        }
    }

    /// <summary>One column of the user's document list: shown or not, its place and its sorting (0 none, 1 ascending, 2 descending).</summary>
    public class DmColSetting
    {
        public string ColKey;
        public string ColName = "";
        public int UserId;
        public int OrdNum;
        public int ShowCol;
        public int Sorting;

        public DmColSetting(string colKey, int userId, int ordNum, int showCol, int sorting)
        {
            ColKey = colKey;
            UserId = userId;
            OrdNum = ordNum;
            ShowCol = showCol;
            Sorting = sorting;
        }
    }

    /// <summary>
    /// The columns of a user's document list (ES_DmColSetting); a user without own rows gets the
    /// defaults (UserId 0).
    /// </summary>
    public class DmColSettings : ESRepoBase
    {
        public List<DmColSetting> List = new List<DmColSetting>();

        public DmColSettings(CESTypeConnState st)
        {
            Connect(st);
        }

        public int Count { get { return List.Count; } }
        public void Add(DmColSetting setting) { List.Add(setting); }

        public bool GetAll(int userId)
        {
            try
            {
                List.Clear();
                using (IESRecordset rs = m_oDba.ExecQuery("select s.ColKey,d.ColName,s.OrdNum,s.ShowCol,s.Sorting from ES_DmColSetting s join ES_DmColSetting d on d.UserId=0 and d.ColKey=s.ColKey" +
                    " where s.UserId=(select max(UserId) from ES_DmColSetting where UserId in (0,?)) order by s.OrdNum", ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, userId)))
                {
                    for (; !rs.eof; rs.MoveNext())
                        List.Add(new DmColSetting(rs.get_fieldsText("ColKey"), userId, rs.get_fieldsInt("OrdNum"), rs.get_fieldsInt("ShowCol"), rs.get_fieldsInt("Sorting")) { ColName = rs.get_fieldsText("ColName") });
                }
                return true;
            }
            catch (Exception ex)
            {
                SetErr(ex);
                return false;
            }
        }

        /// <summary>Replaces the user's columns by the ones added.</summary>
        public bool Save(int userId)
        {
            bool inTran = false;
            try
            {
                BeginTrans(ref inTran);
                if (!_Exec("delete from ES_DmColSetting where UserId=?", ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, userId))) return false;
                foreach (DmColSetting c in List)
                {
                    if (!_Exec("insert into ES_DmColSetting (UserId,ColKey,ColName,OrdNum,ShowCol,Sorting) values (?,?,'',?,?,?)",
                        ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, userId, "ColKey", ESDataTypes.ESDtString, c.ColKey, "OrdNum", ESDataTypes.ESDtInt4, c.OrdNum,
                            "ShowCol", ESDataTypes.ESDtInt4, c.ShowCol, "Sorting", ESDataTypes.ESDtInt4, c.Sorting)))
                        return false;
                }
                return CommitTrans(ref inTran);
            }
            catch (Exception ex)
            {
                SetErr(ex);
                return false;
            }
            finally
            {
                EndTrans(inTran);
            }
        }
    }
}

/// <summary>The kinds of node of the document tree.</summary>
public enum DMTypeEnum
{
    EnumDmRoot = 0,
    EnumDmRepository = 1,
    EnumNoManageDm = 2,
    EnumCommonFolder = 3,
    EnumDesignFolder = 4
}

/// <summary>The CAD programs a document can belong to (the codes of SupportedCADs).</summary>
public enum CESEnum_CADType
{
    Autocad = 1,
    Proe = 2,
    SolidWorks = 3
}

/// <summary>A document as the document dialogs change it (ES_DmDoc).</summary>
public class ESDmDoc
{
    public int DocId;
    public int FolderId;
    public string DocName = "";
    public string FileNameUser = "";
    public string Ext = "";
    /// <summary>A CESEnum_CaxDocType value.</summary>
    public int CaxDocType;
}

/// <summary>Reads and changes documents: type, names, and that a file name is unique in its folder.</summary>
public class ESDmDocRepo : ESRepoBase
{
    public ESDmDocRepo(CESTypeConnState st)
    {
        Connect(st);
    }

    public ESDmDoc GetOne(int docId, bool withContent)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select DocId,FolderId,DocName,FileNameUser,Ext,CaxDocType from ES_DmDoc where DocId=?", ESUserRepo.Pars("DocId", ESDataTypes.ESDtInt4, docId)))
            {
                if (rs.eof)
                {
                    SetErr("文档不存在", CESEnum_ErrType.Customed);
                    return null;
                }
                return ESModelRow.Fill(new ESDmDoc(), rs);
            }
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    public bool ChgType(ESDmDoc doc, int caxDocType)
    {
        if (!_Exec("update ES_DmDoc set CaxDocType=? where DocId=?", ESUserRepo.Pars("CaxDocType", ESDataTypes.ESDtInt4, caxDocType, "DocId", ESDataTypes.ESDtInt4, doc.DocId)))
            return false;
        doc.CaxDocType = caxDocType;
        return true;
    }

    /// <summary>Relates the documents of the comma-separated ids to record rcId (related already: kept once).</summary>
    public bool RelaCase(string rcId, string docIds)
    {
        foreach (string id in docIds.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
            if (!_Exec("insert ignore into ES_DmDocRela (RcId,DocId) values (?,?)", ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, rcId, "DocId", ESDataTypes.ESDtInt4, Convert.ToInt32(id))))
                return false;
        return true;
    }

    /// <summary>Takes document docId from the documents related to record rcId.</summary>
    public bool UnRelaCase(string rcId, int docId)
    {
        return _Exec("delete from ES_DmDocRela where RcId=? and DocId=?", ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, rcId, "DocId", ESDataTypes.ESDtInt4, docId));
    }

    /// <summary>False, with the reason, when another document of the folder has the file name (or it is empty).</summary>
    public bool CheckFileUserNameIsUnique(ESDmDoc doc, string fileName, bool other)
    {
        try
        {
            if (string.IsNullOrEmpty((fileName ?? "").Trim()))
            {
                SetErr("文件名不能为空", CESEnum_ErrType.Customed);
                return false;
            }
            using (IESRecordset rs = m_oDba.ExecQuery("select DocId from ES_DmDoc where FolderId=? and FileNameUser=? and DocId<>?",
                ESUserRepo.Pars("FolderId", ESDataTypes.ESDtInt4, doc.FolderId, "FileNameUser", ESDataTypes.ESDtString, fileName, "DocId", ESDataTypes.ESDtInt4, doc.DocId)))
            {
                if (rs.eof) return true;
            }
            SetErr("文件夹中已有文件 " + fileName, CESEnum_ErrType.Customed);
            return false;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    /// <summary>New document name and file name; the extension is doc.Ext (as the caller took it from the file name).</summary>
    public bool Rename(ESDmDoc doc, string docName, string file)
    {
        if (string.IsNullOrEmpty((docName ?? "").Trim()))
        {
            SetErr("文档名称不能为空", CESEnum_ErrType.Customed);
            return false;
        }
        if (!_Exec("update ES_DmDoc set DocName=?,FileNameUser=?,Ext=? where DocId=?",
            ESUserRepo.Pars("DocName", ESDataTypes.ESDtString, docName, "FileNameUser", ESDataTypes.ESDtString, file, "Ext", ESDataTypes.ESDtString, doc.Ext, "DocId", ESDataTypes.ESDtInt4, doc.DocId)))
            return false;
        doc.DocName = docName;
        doc.FileNameUser = file;
        return true;
    }
}
