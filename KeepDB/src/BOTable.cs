/*
 * Holds one database table in memory: its field definitions, the values of each record, the
 * per-field filters, and the SQL that moves those records to and from the database. The usual
 * order is SetTableName, then AddField and AddAk to define the schema. Records are then either
 * built with AddNewRecord, InsertNewEmptyRecord or SetFldValue, or loaded by GetOne and GetList
 * through GetListFromRs. Filters set through the SetFilter methods become a parameterised WHERE
 * clause in GetWherePartByFilter, which queries, UpdateByFilter and Delete share. Saves gather
 * record values into cESParams sets through _GatherValueIntoParams and run inside the base class's
 * BeginTrans, CommitTrans and EndTrans. All per-record methods address every field by the same
 * record index, so m_iRecordNum must stay equal to the number of value slots each BOFld holds.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using CLDBCommon;

/// <summary>
/// Errors are handled two ways. Field-lookup helpers such as _TryGetValue and _CheckFldDefined
/// throw ESProgException for an unknown field name. Most database methods catch exceptions, record
/// them with the inherited SetErr, and return false or null. Drop and CreateIndex have no catch
/// block, and the batch path of Add2DB rethrows, so exceptions from those reach the caller.
/// </summary>
public class BOTable : BaseDBOperator
{
    private const char cstSplitChar = ','; // 分隔符
    /// <summary>
    /// Base of the private ErrCode enum. Each code is this value plus a small offset, so
    /// sysId_not_defined equals it and is_not_date is six above it.
    /// </summary>
    private const int cstErrStart = 10100;
    private string m_sTableName = "";
    private string m_sViewName = "";
    private string m_sTableAlias = "";
    private string m_sTableNameDisp = "";
    /// <summary>
    /// Comma list of the lower-cased primary-key field names, in the order AddField was called with
    /// isPk. Adding id and then code gives "id,code". Create emits it as primary key(...),
    /// CheckUnique checks it first, and GetListFromRs uses it to drop duplicate rows.
    /// </summary>
    private string m_sPk = "";
    /// <summary>
    /// Counter behind the alternate-key ids. AddAk increments it before storing, so the first key
    /// gets id 1. Reset puts it back to 0 while clearing m_hAks and m_hAkErrCode, so the ids stay
    /// consecutive from 1.
    /// </summary>
    private short m_iAkNum = 0;
    /// <summary>
    /// Number of records held in memory. Every method that adds or removes value slots in the
    /// fields adjusts this in the same step, and loops over records use it as their upper bound.
    /// </summary>
    private int m_iRecordNum = 0;
    private bool m_bChanged = false;
    /// <summary>
    /// Null means no database qualifier, so TableSpec and ViewSpec return the bracketed bare name.
    /// SetTableName replaces it only when given a non-empty db, so a database set earlier carries
    /// over to a later SetTableName call that omits it.
    /// </summary>
    private string m_sDb = null;
    private DBMSTypes m_iFdsDbmsType;
    /// <summary>
    /// Alternate-key id to the lower-cased comma list of field names in that key. Only AddAk fills
    /// it, after confirming every named field exists.
    /// </summary>
    private Dictionary<int, string> m_hAks = new Dictionary<int, string>();
    /// <summary>
    /// Same ids as m_hAks, mapped to the error code CheckUnique reports when that key is
    /// duplicated. A stored 0 means the default duplicate_key code is used instead.
    /// </summary>
    private Dictionary<int, int> m_hAkErrCode = new Dictionary<int, int>();
    /// <summary>
    /// Field definitions keyed by the lower-cased field name. Every public accessor lower-cases its
    /// argument before the lookup, so field names are case-insensitive, while BOFld.FldName keeps
    /// the caller's original spelling for SQL.
    /// </summary>
    private Dictionary<string, BOFld> m_hFlds = new Dictionary<string, BOFld>();
    /// <summary>
    /// Self-references added by AddField through selfFk. Fk is the referencing field and Pk is the
    /// referenced field of the same table, and Delete refuses to remove rows that other rows still
    /// point to through any of these pairs.
    /// </summary>
    private List<_BORela> m_lSelfRela = new List<_BORela>();
    /// <summary>
    /// Order used by GetList when its orderBy argument is null or empty.
    /// </summary>
    private string m_sDftOrderFlds = "";


    /// <summary>
    /// _IsCharSysId
    /// </summary>
    /// <param name="idName"></param>
    private bool _IsCharSysId(CESEnum_SysId idName)
    {
        // Classifies system-id kinds as character or numeric. _GatherValueIntoParams uses the
        // result two ways: character kinds are regenerated when the current value is null or "",
        // through DBHelper.GetSysId_s, and the others when it is null or 0, through
        // DBHelper.GetSysId.
        bool isChar = false;
        switch (idName)
        {
            case CESEnum_SysId.SysIdTmpId:
            case CESEnum_SysId.SysIdRuleId:
            case CESEnum_SysId.SysIdSesId:
            case CESEnum_SysId.SysIdLogId:
            case CESEnum_SysId.SysIdPiId:
            case CESEnum_SysId.SysIdWiId:
            case CESEnum_SysId.SysIdRcId:
            case CESEnum_SysId.SysIdPicNo:
            case CESEnum_SysId.SysIdLinkNo:
                isChar = true;
                break;
        }
        return isChar;
    }
    public string TableName
    {
        get
        {
            return m_sTableName;
        }
    }
    /// <summary>
    /// TableSpec
    /// </summary>
    public string TableSpec
    {
        get
        {
            // Wraps the database and the table name in square brackets unless a name already
            // starts with "[" and ends with "]". With a database set it joins them with two dots,
            // so db "sales" and table "orders" give "[sales]..[orders]"; without one the result is
            // just "[orders]".
            string db = m_sDb, tableName = m_sTableName;
            if (m_sDb != null)
            {
                if (!m_sDb.StartsWith("[") || !m_sDb.EndsWith("]"))
                {
                    db = "[" + m_sDb + "]";
                }
            }
            if (!m_sTableName.StartsWith("[") || !m_sTableName.EndsWith("]"))
            {
                tableName = "[" + m_sTableName + "]";
            }
            if (m_sDb != null)
            {
                return db + ".." + tableName;
            }
            else
            {
                return tableName;
            }
        }
    }
    public string ViewName
    {
        get
        {
            return m_sViewName;
        }
    }
    /// <summary>
    /// ViewSpec
    /// </summary>
    public string ViewSpec
    {
        get
        {
            // Same bracketing rule as TableSpec but for the view name. SetTableName defaults the
            // view name to the table name, so this equals TableSpec unless a separate view was
            // given. GetOne, GetRs and a view-side _CheckUnique read from here.
            string db = m_sDb, viewName = m_sViewName;
            if (m_sDb != null)
            {
                if (!m_sDb.StartsWith("[") || !m_sDb.EndsWith("]"))
                {
                    db = "[" + m_sDb + "]";
                }
            }
            if (!m_sViewName.StartsWith("[") || !m_sViewName.EndsWith("]"))
            {
                viewName = "[" + m_sViewName + "]";
            }
            if (m_sDb != null)
            {
                return db + ".." + viewName;
            }
            else
            {
                return viewName;
            }
        }
    }
    public string TableAlias
    {
        get
        {
            return m_sTableAlias;
        }
    }
    public string TableNameDisp
    {
        get
        {
            return m_sTableNameDisp;
        }
    }
    public Dictionary<string, BOFld> Flds
    {
        get
        {
            return m_hFlds;
        }
    }
    public string PkFlds
    {
        get
        {
            return m_sPk;
        }
    }
    public int AkNum
    {
        get
        {
            return m_iAkNum;
        }
    }
    public Dictionary<int, string> Aks
    {
        get
        {
            return m_hAks;
        }
    }
    /// <summary>
    /// The setter changes only the counter; the fields' value lists are not resized. A caller that
    /// sets it must keep it equal to the number of values each field already holds, or later
    /// index-based calls will address slots that are not there.
    /// </summary>
    public int RecordNum
    {
        get
        {
            return m_iRecordNum;
        }
        set
        {
            m_iRecordNum = value;
        }
    }
    public bool Changed
    {
        get
        {
            return m_bChanged;
        }
    }
    public string Db
    {
        get
        {
            return m_sDb;
        }
    }
    /// <summary>
    /// DftOrderFlds
    /// </summary>
    public string DftOrderFlds
    {
        get { return m_sDftOrderFlds; }
        set { m_sDftOrderFlds = value; }
    }
    /// <summary>
    /// Folder that _GetFldValueFromRs combines with the generated file name when it reads file-mode
    /// blob columns out to disk.
    /// </summary>
    internal string SourceFilePath
    {
        get { return m_sSourceFilePath; }
        set { m_sSourceFilePath = value; }
    }
    /// <summary>
    /// DBMS type of the model, as opposed to m_oDba.DBMSType of the live connection. Delete
    /// consults this one to choose the Oracle, Access or EXT statement form, while Create, Drop and
    /// CreateIndex go by the connection's type.
    /// </summary>
    public DBMSTypes FdsDbmsType
    {
        get { return m_iFdsDbmsType; }
        set { m_iFdsDbmsType = value; }
    }
    /// <summary>
    /// Clears the schema and the data together: keys, key counter, primary-key list, fields with
    /// their values, and self-relations. Names, Db, DftOrderFlds and m_bChanged are left as they
    /// were, so the table identity survives a reset.
    /// </summary>
    private void Reset()
    {
        m_hAks.Clear();
        m_hAkErrCode.Clear();
        m_iAkNum = 0;
        m_sPk = "";
        m_iRecordNum = 0;
        m_hFlds.Clear();
        m_lSelfRela.Clear();
    }

    /// <summary>
    /// ToString
    /// </summary>
    /// <param name="index"></param>
    /// <param name="flds"></param>
    /// <param name="split"></param>
    /// <param name="valueOnly"></param>
    public string ToString(int index = 0, string flds = "", string split = ",", bool valueOnly = false)
    {
        // Builds "alias=text" pairs for one record, joined by split. With fields id and name
        // holding 7 and "Ann" at index 0, the default gives "id=7,name=Ann" and valueOnly gives
        // "7,Ann". The flds list is always split on ',' whatever split is, its names are not
        // trimmed, and any name that is not defined is skipped without an error.
        string info = "";
        if (flds == "")
        {
            foreach (BOFld f in m_hFlds.Values)
            {
                if (info != "")
                {
                    info += split;
                }
                if (!valueOnly)
                {
                    info += f.FldAlias + "=";
                }
                info += f.Text(index);

            }
        }
        else
        {

            string[] names = flds.ToLower().Split(',');
            for (int i = 0; i < names.Length; i++)
            {
                if (m_hFlds.ContainsKey(names[i]))
                {
                    BOFld f = m_hFlds[names[i]];
                    if (info != "")
                    {
                        info += split;
                    }
                    if (!valueOnly)
                    {
                        info += f.FldAlias + "=";
                    }
                    info += f.Text(index);
                }
            }
        }
        return info;
    }

    /// <summary>
    /// SetTableName
    /// 调用此方法会 Reset()
    /// </summary>
    /// <param name="tableName"></param>
    /// <param name="viewName"></param>
    /// <param name="tableNameDisp"></param>
    /// <param name="tableAlias"></param>
    /// <param name="db"></param>
    public void SetTableName(string tableName, string viewName = "", string tableNameDisp = "", string tableAlias = "", string db = "")
    {
        m_sTableName = tableName;
        // Display name, alias and view name each fall back to tableName when passed empty. A call
        // with only "orders" therefore makes TableAlias, ViewName and TableNameDisp all "orders".
        m_sTableNameDisp = tableNameDisp == "" ? tableName : tableNameDisp;
        m_sTableAlias = tableAlias == "" ? tableName : tableAlias;
        m_sViewName = viewName == "" ? tableName : viewName;
        if (db != "")
        {
            m_sDb = db;
        }
        // Setting a new table name clears fields, keys, the key counter, the primary key list,
        // self-relations and the record count.
        Reset();
    }


    /// <summary>
    /// AddField
    /// </summary>
    /// <param name="fldName"></param>
    /// <param name="dataType"></param>
    /// <param name="fldNameDisp"></param>
    /// <param name="fldAlias"></param>
    /// <param name="strLen"></param>
    /// <param name="isPk"></param>
    /// <param name="sysIdName"></param>
    /// <param name="isReadonly"></param>
    /// <param name="fldExpr"></param>
    /// <param name="selfFk"></param>
    /// <param name="selfFkPrompt"></param>
    /// <param name="isAbstractFld"></param>
    /// <param name="blobIsFile"></param>
    /// <param name="dftBlobFileName"></param>
    /// <param name="dec"></param>
    /// <param name="innerType"></param>
    /// <param name="collate"></param>
    /// <param name="noRead"></param>
    /// <param name="isIdentity"></param>
    /// <param name="dftWhenNull"></param>
    /// <param name="noDftOfDatetime"></param>
    /// <param name="blobFileExt"></param>
    /// <param name="asterisk"></param>
    /// <param name="encrypted"></param>
    public void AddField(
        string fldName, 
        ESDataTypes dataType = ESDataTypes.DB_STRING, 
        string fldNameDisp = "", 
        string fldAlias = "", 
        int strLen = 0, 
        bool isPk = false, 
        CESEnum_SysId sysIdName = CESEnum_SysId.none, 
        bool isReadonly = false, 
        string fldExpr = "", 
        string selfFk = "", 
        int selfFkPrompt = 0, 
        bool isAbstractFld = false, 
        bool blobIsFile = true, 
        string dftBlobFileName = "", 
        int dec = 0,
        string innerType = "", 
        string collate = "", 
        bool noRead = false, 
        bool isIdentity = false, 
        bool dftWhenNull = true, 
        bool noDftOfDatetime = true, 
        string blobFileExt = "",
        bool asterisk = false,
        bool encrypted = false
        )
    {
        // 如果已经Add过则不再处理
        string name = fldName.ToLower();
        if (m_hFlds.ContainsKey(name))
        {
            return;
        }
        // DATETIME fields lose UseDefaultWhenNull while noDftOfDatetime is true, and that is its
        // default. A date field therefore gets the default-when-null behaviour only when the
        // caller passes noDftOfDatetime false. Fields of every other type keep the dftWhenNull
        // value as given.
        bool bDftWhenNull = dftWhenNull;
        if (dftWhenNull)
        {
            if (noDftOfDatetime && dataType == ESDataTypes.DB_DATETIME)
            {
                bDftWhenNull = false;
            }
        }

        // FldNameDisp, FldAlias and FldExpr fall back to fldName, so for a plain field they equal
        // the name. FldNames relies on this: it writes FldExpr only when it differs from the name,
        // and aliases with FldAlias.
        BOFld f = new BOFld()
        {
            FldName = fldName, 
            DataType = dataType, 
            FldNameDisp = (fldNameDisp == "" ? fldName : fldNameDisp), 
            FldAlias = (fldAlias == "" ? fldName : fldAlias), 
            ReadOnly = isReadonly, 
            SysIdName = sysIdName, 
            IsPk = isPk, 
            Len = strLen, 
            FldExpr = (fldExpr == "" ? fldName : fldExpr), 
            IsAbstractFld = isAbstractFld, 
            BlobIsFile = blobIsFile, 
            DftBlobFileName = dftBlobFileName, 
            Dec = dec, 
            InnerType = innerType, 
            Collate = collate, 
            NoRead = noRead, 
            IsIdentity = isIdentity,
            UseDefaultWhenNull = bDftWhenNull, 
            BlobFileExt = blobFileExt, 
            Asterisk = asterisk,
            Encrypted = encrypted
        };
        m_hFlds.Add(name, f);
        // The primary-key list grows in call order, so key columns must be added in the order
        // wanted in Create's primary key clause.
        if (isPk)
        {
            if (m_sPk == "")
            {
                m_sPk = name;
            }
            else
            {
                m_sPk += ',' + name;
            }
        }
        if (selfFk != "")
        {
            _BORela Relation = new _BORela()
            {
                Pk = (selfFk.ToLower()),
                Fk = (name),
                Prompt = selfFkPrompt
            };
            m_lSelfRela.Add(Relation);
        }
    }

    /// <summary>
    /// AddAk
    /// </summary>
    /// <param name="fldsInKey"></param>
    /// <param name="errCode"></param>
    public bool AddAk(string fldsInKey, int errCode = 0)
    {
        // Checks every field named in fldsInKey before touching any state, so a failed call
        // records nothing. Given only field a, "a,x" fails with fld_not_defined and the message
        // "x". Names are lower-cased but not trimmed, so "a, b" looks up " b".
        string keyflds = fldsInKey.ToLower();
        string[] flds = keyflds.Split(',');
        string notFoundfld = "";
        for (int i = 0; i < flds.Length; i++)
        {
            if (!m_hFlds.ContainsKey(flds[i]))
            {
                if (notFoundfld != "")
                {
                    notFoundfld += ",";
                }
                notFoundfld += flds[i];
            }
        }
        if (notFoundfld != "")
        {
            SetErr((int)ErrCode.fld_not_defined, CESEnum_ErrType.ProgramErr, notFoundfld);
            return false;
        }
        // The new key gets the next consecutive id, and each member field's AkId is overwritten
        // with it. A field that belongs to two alternate keys therefore ends up carrying the id of
        // the later one.
        m_iAkNum++;
        m_hAks.Add(m_iAkNum, keyflds);
        m_hAkErrCode.Add(m_iAkNum, errCode);
        for (int i = 0; i < flds.Length; i++)
        {
            m_hFlds[flds[i]].AkId = m_iAkNum;
        }
        return true;
    }

    /// <summary>
    /// AddNewRecord
    /// </summary>
    /// <param name="num"></param>
    public int AddNewRecord(int num = 1)
    {
        // Appends num empty slots to every field and returns the index of the last new record.
        // With 3 records and num 2 the count becomes 5 and the return is 4; with num 0 it returns
        // the last existing index, which is -1 when the table is empty.
        foreach (BOFld f in m_hFlds.Values)
        {
            f.AddValues(null, false, num);
        }
        m_iRecordNum += num;
        return m_iRecordNum - 1;
    }

    /// <summary>
    /// InsertNewEmptyRecord
    /// </summary>
    /// <param name="at"></param>
    /// <param name="before"></param>
    /// <param name="num"></param>
    public int InsertNewEmptyRecord(int at, bool before = true, int num = 1)
    {
        // Clamps at into 0..RecordNum-1, and an empty table just appends and returns 0. The return
        // is the index of the first inserted record: at when before is true, otherwise at+1. With
        // 5 records, at 9 and before false, at becomes 4 and the call returns 5, so the rows land
        // after the last record.
        if (at < 0)
        {
            at = 0;
        }
        if (m_iRecordNum == 0)
        {
            AddNewRecord(num);
            return 0;
        }
        if (at >= m_iRecordNum)
        {
            at = m_iRecordNum - 1;
        }
        int newAt = before ? at : at + 1;
        foreach (BOFld f in m_hFlds.Values)
        {
            f.InsertValues(at, null, before, num);
        }
        m_iRecordNum += num;
        return newAt;
    }

    /// <summary>
    /// RemoveRecord
    /// </summary>
    /// <param name="at"></param>
    /// <param name="num"></param>
    public void RemoveRecord(int at, int num = 1)
    {
        // Clamps at into the valid range and caps num at the rows left from at onward. With 5
        // records, RemoveRecord(3, 10) removes indexes 3 and 4 and leaves 3 records. An empty
        // table returns at once.
        if (m_iRecordNum == 0)
        {
            return;
        }
        if (at < 0)
        {
            at = 0;
        }
        if (at > m_iRecordNum - 1)
        {
            at = m_iRecordNum - 1;
        }
        // num is capped at the rows remaining from at onward.
        if (num > m_iRecordNum - at)
        {
            num = m_iRecordNum - at;
        }
        foreach (BOFld f in m_hFlds.Values)
        {
            f.RemoveValues(at, num);
        }
        m_iRecordNum -= num;
    }

    /// <summary>
    /// Expects an already lower-cased name, because the dictionary keys are lower case. Callers
    /// lower-case their argument before calling it.
    /// </summary>
    private void _CheckFldDefined(string fldName)
    {
        if (!m_hFlds.ContainsKey(fldName))
        {
            throw new ESProgException(String.Format("Field '{0}' not defined in table '{1}'", fldName, TableName));
        }
    }

    /// <summary>
    /// GetFldText
    /// </summary>
    /// <param name="fldName"></param>
    /// <param name="index"></param>
    public string GetFldText(string fldName, int index = 0)
    {
        // Unknown names throw through _TryGetValue. The text formatting belongs to BOFld.Text, and
        // the index is not range-checked here.
        string name = fldName.ToLower();
        BOFld f = _TryGetValue(name);
        return f.Text(index);
    }

    /// <summary>
    /// GetFldValue
    /// </summary>
    /// <typeparam name="T"></typeparam>
    /// <param name="fldName"></param>
    /// <param name="index"></param>
    /// <param name="oldValue"></param>
    public T GetFldValue<T>(string fldName, int index = 0, bool oldValue = false)
    {
        // A null stored value returns default(T), except in DATETIME fields, which return the
        // fixed DateTime constructed below. The cast from object is an unboxing, so T must be the
        // exact stored type: an int value cannot be read as long, and a null date read as anything
        // other than DateTime or object fails.
        string name = fldName.ToLower();
        BOFld f = _TryGetValue(name);
        object v = f.Value(index, oldValue);
        if (v == null)
        {
            if (f.DataType == ESDataTypes.DB_DATETIME)
            {
                v = new DateTime(1899, 12, 30);
                return (T)v;
            }
            return default(T);
        }
        else
        {
            return (T)v;
        }
    }

    /// <summary>
    /// GetFldValue
    /// 因为C#无法识别不同的泛型类型的重载而无法重载名称相同的不同类型的方法，故名称和带类型参数的名称不同
    /// </summary>
    /// <param name="fldName"></param>
    /// <param name="index"></param>
    /// <param name="oldValue"></param>
    private object GetFldValue(string fldName, int index = 0, bool oldValue = false)
    {
        // Untyped read used by SetFldValue to fetch a record's previous value before overwriting
        // it. It gives no special treatment to null dates, unlike the generic overload.
        string name = fldName.ToLower();
        BOFld f = _TryGetValue(name);
        return f.Value(index, oldValue);
    }

    /// <summary>
    /// GetFldSource
    /// </summary>
    /// <param name="fldName"></param>
    /// <param name="index"></param>
    public string GetFldSource(string fldName, int index = 0)
    {
        // Returns the field's source for the record as text, or "" when there is none. For blob
        // fields the source is what _SetBlobCol later stores: a file path in file mode, otherwise
        // the content string set through SetFldBlob or read by GetListFromRs.
        string name = fldName.ToLower();
        BOFld f = _TryGetValue(name);
        if (f.Source(index) == null)
        {
            return "";
        }
        else
        {
            return f.Source(index).ToString();
        }
    }

    /// <summary>
    /// SetFilter
    /// </summary>
    /// <param name="fldName"></param>
    /// <param name="v"></param>
    /// <param name="op"></param>
    /// <param name="v1"></param>
    public void SetFilter(string fldName, object v, string op = "=", object v1 = null)
    {
        // Replaces the field's current filter. GetWherePartByFilter treats the op text specially
        // when it is like, not like, relike, between, in, not in, is null, is not null or empty.
        // Any other op is placed literally between the column and the placeholder, so ">" yields
        // "[f]>?".
        string name = fldName.ToLower();
        _CheckFldDefined(name);
        m_hFlds[name].SetFilter(v, op, v1);
    }

    /// <summary>
    /// SetFilterNullOrEmpty
    /// </summary>
    public void SetFilterNullOrEmpty(string fldName)
    {
        // Uses the special "empty" op, which GetWherePartByFilter turns into a test that matches
        // either NULL or an empty string.
        string name = fldName.ToLower();
        _CheckFldDefined(name);
        m_hFlds[name].SetFilter("", "empty", null);
    }

    /// <summary>
    /// SetFilterIn
    /// </summary>
    /// <param name="fldName"></param>
    /// <param name="values"></param>
    /// <param name="notIn"></param>
    /// <param name="splitChar"></param>
    public void SetFilterIn(string fldName, string values, bool notIn = false, char splitChar = ',')
    {
        // A null or empty list with notIn set leaves the field unfiltered, since excluding nothing
        // needs no condition. An empty list with notIn false becomes a single "=" on "", which
        // _str2Value turns into null for numeric types. "3,5,8" on an INT field gives op "in" with
        // 3 as the first value and 5 and 8 added; a single item such as "3" uses "=" or "<>"
        // instead.
        if (string.IsNullOrEmpty(values))
        {
            if (notIn)
            {
                return;
            }
        }
        if (values == null)
        {
            values = "";
        }
        string name = fldName.ToLower();
        string op = notIn ? "not in" : "in";
        BOFld f = _TryGetValue(name);
        string[] sVals = values.Split(splitChar);
        if (sVals.Length == 1)
        {
            op = notIn ? "<>" : "=";
        }
        f.SetFilter(_str2Value(sVals[0], f.DataType), op, null);
        for (int i = 1; i < sVals.Length; i++)
        {
            f.AddValue2Filter(_str2Value(sVals[i], f.DataType));
        }
    }

    /// <summary>
    /// _str2Value
    /// </summary>
    /// <param name="sv"></param>
    /// <param name="dt"></param>
    private object _str2Value(string sv, ESDataTypes dt)
    {
        // Converts one text item to the field's type for filter values. A parse failure yields
        // null rather than an exception. DB_REAL items become decimal, and the .NET TryParse
        // methods used here follow the current culture for number and date formats.
        object res = null;
        bool ok = false;
        switch (dt)
        {
            case ESDataTypes.DB_STRING:
                res = sv;
                break;
            case ESDataTypes.DB_INT:
                int i = 0;
                ok = int.TryParse(sv, out i);
                if (ok)
                {
                    res = i;
                }
                break;
            case ESDataTypes.DB_REAL:
                decimal r = 0;
                ok = decimal.TryParse(sv, out r);
                if (ok)
                {
                    res = r;
                }
                break;
            case ESDataTypes.DB_DATETIME:
                DateTime d = default(DateTime);
                ok = DateTime.TryParse(sv, out d);
                if (ok)
                {
                    res = d;
                }
                break;
            default:
                res = sv;
                break;
        }
        return res;
    }

    /// <summary>
    /// AddValue2Filter
    /// </summary>
    /// <param name="fldName"></param>
    /// <param name="v"></param>
    public void AddValue2Filter(string fldName, object v)
    {
        // Appends one more value to a filter set earlier by SetFilter or SetFilterIn.
        // GetWherePartByFilter combines these extra values with the first one according to the op:
        // OR for most ops, AND for not like, or extra items in an in list.
        string name = fldName.ToLower();
        _CheckFldDefined(name);
        m_hFlds[name].AddValue2Filter(v);
    }

    /// <summary>
    /// SetFldValue
    /// </summary>
    /// <param name="fldName"></param>
    /// <param name="v"></param>
    /// <param name="index"></param>
    /// <param name="fromDB"></param>
    /// <param name="source"></param>
    /// <param name="valueState"></param>
    /// <param name="checkValueType"></param>
    /// <param name="checkValueLength"></param>
    /// <param name="getOldV"></param>
    public void SetFldValue(string fldName, object v, int index = 0, bool fromDB = false, object source = null, Enum_FldValueState valueState = Enum_FldValueState.normal, bool checkValueType = true, bool checkValueLength = false, bool getOldV = true)
    {
        // Resolves the old value and then delegates. With getOldV and an index in 0..RecordNum the
        // stored previous value is read before any record is added. Outside that range a value
        // from the database counts as its own old value, so it does not look changed. Otherwise
        // the old value is null, and with getOldV false it is always null.
        object ov = null;
        if (getOldV)
        {
            if (index >= 0 && index <= RecordNum)
            {
                ov = GetFldValue(fldName, index, true);
            }
            else
            {
                if (fromDB)
                {
                    ov = v;
                }
                else
                {
                    ov = null;
                }
            }
        }
        SetFldValue(fldName, v, ov, index, source, valueState, checkValueType, checkValueLength);
    }

    /// <summary>
    /// SetFldValueCurrentTime
    /// </summary>
    /// <param name="fldName"></param>
    /// <param name="index"></param>
    public void SetFldValueCurrentTime(string fldName, int index)
    {
        // Only DATETIME fields are accepted; any other type raises is_not_date with the table and
        // field display names. The value stored is the SQL text of the DBMS's current-time
        // function for m_oConnState.dbmsType, marked as plain text, so it is later written into
        // the SQL as an expression rather than bound as a parameter.
        string name = fldName.ToLower();
        BOFld f = _TryGetValue(name);
        if (f.DataType != ESDataTypes.DB_DATETIME)
        {
            throw new ESUserInputException((int)ErrCode.is_not_date, TableNameDisp + "." + f.FldNameDisp);
        }
        // 注意下面的 valueState参数和 checkValueType参数
        SetFldValue(fldName, SqlHelper.dbFuncSpec(CESEnum_dbFunc.dbfSysDateTime, m_oConnState.dbmsType), index, false, null, Enum_FldValueState.plainText, true, false);
    }

    /// <summary>
    /// SetFldValue
    /// 16.6新增的方法
    /// </summary>
    /// <param name="fldName"></param>
    /// <param name="v"></param>
    /// <param name="oldV"></param>
    /// <param name="index"></param>
    /// <param name="source"></param>
    /// <param name="valueState"></param>
    /// <param name="checkValueType"></param>
    /// <param name="checkValueLength"></param>
    public void SetFldValue(string fldName, object v, object oldV, int index = 0, object source = null, Enum_FldValueState valueState = Enum_FldValueState.normal, bool checkValueType = true, bool checkValueLength = false)
    {
        // The length check applies only when requested, only to DB_STRING fields with Len above 0,
        // and counts characters of v.ToString(). Writing past the end grows the table first: with
        // 2 records and index 5 it adds 5-(2-1)=4 records, giving 6, so slot 5 exists before
        // SetValue runs.
        string name = fldName.ToLower();
        BOFld f = _TryGetValue(name);
        // 如果检查字符串长度，则检查
        if (checkValueLength)
        {
            if (f.DataType == ESDataTypes.DB_STRING)
            {
                if (f.Len > 0)
                {
                    int len = f.Len;
                    if (v != null && v.ToString().Length > f.Len)
                    {
                        throw new ESUserInputException((int)ErrCode.string_too_long, TableNameDisp + "." + f.FldNameDisp, len.ToString()
                            , v.ToString());
                    }
                }
            }
        }
        if (index >= m_iRecordNum)
        {
            AddNewRecord(index - (m_iRecordNum - 1));
        }
        f.SetValue(v, oldV, index, source, valueState, checkValueType);
    }

    /// <summary>
    /// SetFldBlob
    /// </summary>
    /// <param name="fldName"></param>
    /// <param name="source"></param>
    /// <param name="index"></param>
    public void SetFldBlob(string fldName, string source, int index = 0)
    {
        // Rejects non-blob fields. It stores "" as the value and the path or string as the source,
        // because the save path (_SetBlobCol) builds blob parameters from Source rather than from
        // Value.
        string name = fldName.ToLower();
        BOFld f = _TryGetValue(name);
        if (f.DataType != ESDataTypes.DB_BLOB)
        {
            throw new ESProgException(String.Format("Field '{0}' in table '{1}' is not a blob, cannot use 'SetFldBlob'", fldName, TableName));
        }
        SetFldValue(name, "", index, false, source);
    }

    /// <summary>
    /// FldNames
    /// </summary>
    /// <param name="fldPrefix"></param>
    /// <param name="asAlias"></param>
    /// <param name="useFldExpr"></param>
    /// <param name="excludeReadOnly"></param>
    /// <param name="pkOnly"></param>
    /// <param name="flds"></param>
    /// <param name="dispNameAsAlias"></param>
    /// <param name="abstractOnly"></param>
    /// <param name="includeNoRead"></param>
    /// <param name="addBracket"></param>
    /// <param name="excludeIdentity"></param>
    /// <param name="showWithAsterisk"></param>
    public string FldNames(EnumFldPrefix fldPrefix = EnumFldPrefix.none, bool asAlias = false, bool useFldExpr = false
        , bool excludeReadOnly = false, bool pkOnly = false, string flds = "", bool dispNameAsAlias = false
        , bool abstractOnly = false, bool includeNoRead = false, bool addBracket = false, bool excludeIdentity = false, bool showWithAsterisk = true)
    {
        // Builds the comma-separated column list used in SELECT and INSERT. With an explicit flds
        // list it keeps the given order and includes each named field whatever its flags, and an
        // unknown name throws. Without one it walks all fields and applies the exclusion switches.
        // Fields marked Asterisk, while showWithAsterisk is true, are replaced by the literal
        // '******' under their own name or alias, so their real contents are never selected.
        StringBuilder sqlstr = new StringBuilder();
        bool first = true;
        string prefix = "";
        switch (fldPrefix)
        {
            case EnumFldPrefix.tableName:
                prefix = TableName + '.';
                break;
            case EnumFldPrefix.viewName:
                prefix = ViewName + '.';
                break;
            case EnumFldPrefix.tableAlias:
                prefix = TableAlias + '.';
                break;
        }
        string fldName = "";
        if (flds != "")
        {
            string[] asFlds = flds.ToLower().Split(',');
            for (int i = 0; i < asFlds.Length; i++)
            {
                BOFld f = _TryGetValue(asFlds[i]);
                if (i > 0)
                {
                    sqlstr.Append(",");
                }
                if (showWithAsterisk && f.Asterisk)
                {
                    fldName = f.FldName;
                    if (asAlias && f.FldAlias != "")
                    {
                        fldName = dispNameAsAlias ? f.FldNameDisp : f.FldAlias;
                    }
                    sqlstr.Append(String.Format("'{0}' as [{1}]", "******", fldName));
                    continue;
                }

                fldName = prefix + (addBracket ? "[" + f.FldName + "]" : f.FldName);
                // For explicitly listed fields the expression replaces the column whenever its
                // text differs from the name. The full-list branch below instead compares
                // DBHelper._pureFldName(FldExpr) with the name, so the two branches can decide
                // differently for the same field.
                if (useFldExpr && f.FldExpr != f.FldName)
                {
                    sqlstr.Append(f.FldExpr);
                }
                else
                {
                    sqlstr.Append(fldName);
                }
                if (asAlias && f.FldAlias != "")
                {
                    sqlstr.Append(" as [" + (dispNameAsAlias ? f.FldNameDisp : f.FldAlias) + "]");
                }
            }
        }
        else
        {
            // Exclusion order: read-only fields when excludeReadOnly, non-key fields when pkOnly,
            // non-abstract fields when abstractOnly, NoRead fields unless includeNoRead, and
            // identity fields when excludeIdentity. Commas are driven by first rather than by the
            // loop position, because skipped fields would otherwise leave stray separators.
            foreach (BOFld f in m_hFlds.Values)
            {
                if (excludeReadOnly && f.ReadOnly)
                {
                    continue;
                }
                if (pkOnly && !f.IsPk)
                {
                    continue;
                }
                if (abstractOnly && !f.IsAbstractFld)
                {
                    continue;
                }
                if (f.NoRead && !includeNoRead)
                {
                    continue;
                }
                if (excludeIdentity && f.IsIdentity)
                {
                    continue;
                }
                if (!first)
                {
                    sqlstr.Append(",");
                }
                if (showWithAsterisk && f.Asterisk)
                {
                    fldName = f.FldName;
                    if (asAlias && f.FldAlias != "")
                    {
                        fldName = dispNameAsAlias ? f.FldNameDisp : f.FldAlias;
                    }
                    sqlstr.Append(String.Format("'{0}' as [{1}]", "******", fldName));
                    first = false;
                    continue;
                }

                fldName = prefix + (addBracket ? "[" + f.FldName + "]" : f.FldName);
                if (useFldExpr && DBHelper._pureFldName(f.FldExpr) != f.FldName)
                {
                    sqlstr.Append(f.FldExpr);
                }
                else
                {
                    sqlstr.Append(fldName);
                }
                if (asAlias && f.FldAlias != "")
                {
                    sqlstr.Append(" as [" + (dispNameAsAlias ? f.FldNameDisp : f.FldAlias) + "]");
                }
                first = false;
            }
        }
        return sqlstr.ToString();
    }

    /// <summary>
    /// ClearFilter
    /// </summary>
    public void ClearFilter()
    {
        foreach (BOFld f in m_hFlds.Values)
        {
            f.ClearFilter();
        }
    }

    /// <summary>
    /// ClearValues
    /// </summary>
    public void ClearValues()
    {
        // Empties every field's values and resets the record count and change flag, but leaves the
        // filters in place. A following GetList therefore reloads with the same conditions, unlike
        // ClearValuesAndFilter.
        foreach (BOFld f in m_hFlds.Values)
        {
            f.ClearValues();
        }
        m_iRecordNum = 0;
        m_bChanged = false;
    }

    /// <summary>
    /// ClearValuesAndFilter
    /// 15.5新增的方法
    /// </summary>
    public void ClearValuesAndFilter()
    {
        foreach (KeyValuePair<string, BOFld> keyValuePair in m_hFlds)
        {
            keyValuePair.Value.ClearValues();
            keyValuePair.Value.ClearFilter();
        }

        m_iRecordNum = 0;
        m_bChanged = false;
    }

    /// <summary>
    /// Add2DB
    /// </summary>
    /// <param name="index"></param>
    /// <param name="flds"></param>
    /// <param name="checkUnique"></param>
    /// <param name="useTrans"></param>
    /// <param name="checkStrLen"></param>
    /// <param name="generateSysId"></param>
    public bool Add2DB(int index = -1, string flds = "", bool checkUnique = true, int useTrans = -1, bool checkStrLen = false, bool generateSysId = true)
    {
        // An empty table counts as success with nothing written.
        if (m_iRecordNum <= 0)
        {
            return true;
        }
        bool intran = false;
        // 只有一条记录并且index指向 -1 时，相当于index = 0
        if (m_iRecordNum == 1 && index == -1)
        {
            index = 0;
        }
        cESParams cols;
        cESParams blobCols;
        if (index == -1)
        {
            // 循环保存每一条记录，只要有一条保存不成功则返回false
            bool r = true;
            // The default column list leaves out read-only and identity fields, keeps NoRead
            // fields, and turns off asterisk masking so real names reach the INSERT. The list is
            // then scanned once to see whether any blob column is present.
            string fldsInCol = (flds == "" ? FldNames(EnumFldPrefix.none, false, false, true, false, "", false, false, true, false, true, false) : flds);
            bool hasBlobField = false;
            string[] bPs = fldsInCol.ToLower().Split(',');
            foreach (string f in bPs)
            {
                BOFld bof;
                if (Flds.TryGetValue(f, out bof))
                {
                    if (bof.DataType == ESDataTypes.DB_BLOB)
                    {
                        hasBlobField = true;
                        break;
                    }
                }
            }
            if (hasBlobField)
            {
                // Blob columns need a second write per row, so each record goes through
                // _AddRecord2DB with its own transaction. Because of the short-circuit &&, once
                // one record fails the remaining ones are not attempted and the result is false.
                for (int i = 0; i < m_iRecordNum; i++)
                {

                    r = r && _AddRecord2DB(i, flds, checkUnique, useTrans);
                }
            }
            else
            {
                // Without blob columns, the values of every record that passes the uniqueness
                // check are gathered into one cols set and sent in a single InsertTable call
                // inside one transaction. A record failing CheckUnique is left out and makes the
                // result false, while the others are still inserted. Exceptions here are rethrown
                // rather than recorded with SetErr.
                cols = new cESParams();
                blobCols = new cESParams();
                try
                {
                    for (int i = 0; i < m_iRecordNum; i++)
                    {
                        //15.6 同时insert多行时，如果index=-1， 需要设置 generateSysId= false,因为GetSysId都是指向第0条记录
                        if (checkUnique && !CheckUnique(i, false))
                        {
                            r = false;
                        }
                        else
                        {
                            if (!_GatherValueIntoParams(fldsInCol, ref cols, ref blobCols, ref hasBlobField, i, BOTable.EnumValueType.useValue, generateSysId, checkStrLen))
                            {
                                return false;
                            }
                            _MarkSaved(i);  // 此句必须在处理sysid字段之后，否则没有保存实际的主键
                        }
                    }
                 
                    BeginTrans(ref intran);
                    if (useTrans != -1)
                    {
                        m_oDba.InsertTable(TableName, cols, m_sDb, null, useTrans);
                    }
                    else
                    {
                        m_oDba.InsertTable(TableName, cols, m_sDb);
                    }
                    CommitTrans(ref intran);
                }
                catch (ESUserInputException ue)
                {
                    throw ue;
                }
                catch (Exception e)
                {
                    throw e;
                }
                finally
                {
                    EndTrans(intran);
                }
            }
            return r;
        }
        else
        {
            return _AddRecord2DB(index, flds, checkUnique, useTrans);
        }
    }
    
    /// <summary>
    /// _AddRecord2DB
    /// </summary>
    /// <param name="index"></param>
    /// <param name="flds"></param>
    /// <param name="checkUnique"></param>
    /// <param name="useTrans"></param>
    protected bool _AddRecord2DB(int index = 0, string flds = "", bool checkUnique = true, int useTrans = -1)
    {
        // Steps, in order: uniqueness check, gathering of values (which may generate system ids
        // and the updtime value), the non-blob INSERT, then the blob write, whose WHERE comes from
        // the primary-key values of this record. The row must already exist and carry its final
        // key before SetBlob can find it, so the INSERT has to come first. Any exception is stored
        // with SetErr and turns into false, and EndTrans always runs.
        bool intran = false;
        try
        {
            // The uniqueness check reads the record at the index being saved.
            if (checkUnique && !CheckUnique(index, false))
            {
                return false;
            }
            //创建两个参数集,不含Blob字段参数、只含Blob字段参数
            cESParams cols = new cESParams();
            cESParams blobCols = new cESParams();

            string fldsInCol = (flds == "" ? FldNames(EnumFldPrefix.none, false, false, true, false, "", false, false, true, false, true, false) : flds);
            bool hasBlobField = false;

            // generateSysId = true
            if (!_GatherValueIntoParams(fldsInCol, ref cols, ref blobCols, ref hasBlobField, index))
            {
                return false;
            }
            BeginTrans(ref intran);
            if (useTrans != -1)
            {
                m_oDba.InsertTable(TableName, cols, m_sDb, null, useTrans);
            }
            else
            {
                m_oDba.InsertTable(TableName, cols, m_sDb);
            }
            //含有Blob字段时,保存
            if (hasBlobField && blobCols.count > 0)
            {
                cESParams wheres = new cESParams();
                GetWherePartByPk(ref wheres, EnumFldPrefix.none, false, index);
                m_oDba.SetBlob(TableName, blobCols, wheres, Db);
            }
            CommitTrans(ref intran);
            _MarkSaved(index);  // 此句必须在处理sysid字段之后，否则没有保存实际的主键
            return true;
        }
        catch (Exception e)
        {
            SetErr(e);
            return false;
        }
        finally
        {
            EndTrans(intran);
        }
    }


    /// <summary>
    /// Update2DB
    /// </summary>
    /// <param name="index"></param>
    /// <param name="keyFlds"></param>
    /// <param name="flds"></param>
    public bool Update2DB(int index = -1, string keyFlds = "", string flds = "")
    {
        // Index -1 saves every record, each through _UpdateRecord2DB with its own transaction. The
        // short-circuit && stops at the first failure, so later records are not attempted; records
        // already committed stay committed.
        if (index == -1)
        {
            bool res = true;
            for (int i = 0; i < m_iRecordNum; i++)
            {
                res = res && _UpdateRecord2DB(i, keyFlds, flds);
            }
            return res;
        }
        else
        {
            return _UpdateRecord2DB(index, keyFlds, flds);
        }
    }

    /// <summary>
    /// UpdateByFilter
    /// </summary>
    /// <param name="flds"></param>
    /// <param name="useTrans"></param>
    public bool UpdateByFilter(string flds = "", int useTrans = -1)
    {
        // Updates every database row matching the current filters, using the values of record 0
        // because the gather call takes its default index. WHERE parameters are built with
        // callByUpdateByFilter true, which inlines in-lists as literal text. Blob columns are
        // written before the ordinary columns, inside the same transaction. Identity fields stay
        // in the column list, but _GatherValueIntoParams skips them.
        bool intran = false;
        try
        {
            cESParams wheres = new cESParams();
            GetWherePartByFilter(ref wheres, EnumFldPrefix.none, true);
            if (wheres == null)
            {
                return false;
            }

            // 有些FDS表的某些Blob字段如library_basicxx等不是真正的Blob字段，实际是ntext字段存储DataTable的
            // 序列化数据，故应该存储在字符型的卷集中而不是存储到Blob里，那么加入这样的字段不应该生成blobCols 变量中
            string fldsInCol = (flds == "" ? FldNames(EnumFldPrefix.none, false, false, true, false, "", false, false, true, false, false) : flds);

            cESParams cols = new cESParams();
            cESParams blobCols = new cESParams();
            bool hasBlobField = false;
            if (!_GatherValueIntoParams(fldsInCol, ref cols, ref blobCols, ref hasBlobField))
            {
                return false;
            }

            BeginTrans(ref intran);

            if (blobCols.count > 0)
            {
                if (!m_oDba.SetBlob(TableName, blobCols, wheres))
                {
                    throw new ESDBException(m_oDba.errDescription);
                }
            }
            if (useTrans != -1)
            {
                m_oDba.UpdateTable(TableName, cols, wheres, m_sDb, null, useTrans);
            }
            else
            {
                m_oDba.UpdateTable(TableName, cols, wheres, m_sDb);
            }

            return CommitTrans(ref intran);
        }
        catch (Exception e)
        {
            SetErr(e);
            return false;
        }
        finally
        {
            EndTrans(intran);
        }

    }

    /// <summary>
    /// _UpdateRecord2DB
    /// </summary>
    /// <param name="index"></param>
    /// <param name="keyFlds"></param>
    /// <param name="flds"></param>
    private bool _UpdateRecord2DB(int index = 0, string keyFlds = "", string flds = "")
    {
        // The WHERE clause uses the key fields' old values (keyFlds, or the primary key by
        // default), so a record whose key was edited still finds its stored row. An unknown key
        // field makes the gather return null and the method return false. Blobs are written before
        // ordinary columns, and the UPDATE is skipped when there are no non-blob columns.
        // _MarkSaved runs only after a successful commit.
        string flds2 = keyFlds == "" ? PkFlds : keyFlds;
        bool intran = false;
        try
        {
            cESParams wheres = new cESParams();
            if (flds2 != "")
            {
                wheres = _GatherValueIntoParams(flds2, EnumValueType.useOldValue, index);
            }
            if (wheres == null)
            {
                return false;
            }
            // 有些FDS表的某些Blob字段如library_basicxx等不是真正的Blob字段，实际是text字段存储DataTable的
            // 序列化数据，故应该存储在字符型的卷集中而不是存储到Blob里，那么加入这样的字段不应该生成blobCols 变量中
            string fldsInCol = (flds == "" ? FldNames(EnumFldPrefix.none, false, false, true, false, "", false, false, true) : flds);

            cESParams cols = new cESParams();
            cESParams blobCols = new cESParams();
            bool hasBlobField = false;
           
            if (!_GatherValueIntoParams(fldsInCol, ref cols, ref blobCols, ref hasBlobField, index))
            {
                return false;
            }

            BeginTrans(ref intran);
            if (blobCols.count > 0 && !m_oDba.SetBlob(TableName, blobCols, wheres))
            {
                throw new ESDBException(m_oDba.errDescription);
            }
            if (cols.count > 0)
            {
                m_oDba.UpdateTable(TableName, cols, wheres, m_sDb);
            }

            CommitTrans(ref intran);
            _MarkSaved(index);
            return true;
        }
        catch (Exception e)
        {
            SetErr(e);
            return false;
        }
        finally
        {
            EndTrans(intran);
        }
    }

    /// <summary>
    /// GetOne
    /// </summary>
    /// <param name="getFlds"></param>
    /// <param name="commitQueryOrNot"></param>
    public bool GetOne(string getFlds = "", bool commitQueryOrNot = false)
    {
        // Builds a single-row SELECT from ViewSpec with the current filter's WHERE and clears the
        // in-memory records before loading. It returns true even when nothing matches, leaving
        // RecordNum at 0, so callers must check RecordNum to learn whether a row was found. While
        // m_oDba.inQryBatch is set the query runs but no rows are read.
        m_bExisting = false;
        IESRecordset rs = null;
        try
        {
            bool result = true;
            cESParams wheres = new cESParams();
            string wherePart = GetWherePartByFilter(ref wheres);
            string fldNames = getFlds == "" ? FldNames() : getFlds;
            string sql = SqlHelper.MakeSql(fldNames
                , ViewSpec
                , wherePart
                , ""
                , false //useViewName
                , false //distinct
                , 1
                , m_oDba.DBMSType
                );
            if (commitQueryOrNot)
            {
                rs = dba.CommitQuery(sql, wheres);
            }
            else
            {
                rs = m_oDba.ExecQuery(sql, wheres);
            }

            if (!m_oDba.inQryBatch)
            {
                result = _GetFirstRecordFromRs(rs);
            }

            rs.Dispose();
            m_bChanged = false;
            return result;
        }
        catch (Exception e)
        {
            SetErr(e);
            return false;
        }
        finally
        {
            using (rs) { }
        }
    }

    /// <summary>
    /// GetRsOnePage
    /// 注意，如选择指定字段select，则字段来自于 ViewName 而不是 TableName
    /// </summary>
    /// <param name="pageSize"></param>
    /// <param name="pageNo"></param>
    /// <param name="pageCount"></param>
    /// <param name="totalRecordCount"></param>
    /// <param name="select"></param>
    /// <param name="orderBy"></param>
    /// <param name="distinct"></param>
    public IESRecordset GetRsOnePage(int pageSize, ref int pageNo, ref int pageCount, ref int totalRecordCount
        , string select = "", string orderBy = "", bool distinct = false)
    {
        // With no select list, all readable fields are used, bracketed and without prefix.
        // ViewName, not ViewSpec, goes to SqlHelper.GetOnePage along with the page variables
        // passed by ref. The caller owns and must dispose the returned recordset, and the return
        // is null after an error recorded with SetErr.
        try
        {
            IESRecordset rs;
            cESParams wheres = new cESParams();
            string wherePart = "";
            wherePart = GetWherePartByFilter(ref wheres);

            string fldNames = select;
            if (select == "")
            {
                fldNames = FldNames(EnumFldPrefix.none, false, false, false, false, "", false, false, false, true);
            }

            rs = SqlHelper.GetOnePage(m_oDba, pageSize, ref pageNo, ref pageCount, ref totalRecordCount
                , fldNames, ViewName, wherePart, orderBy
                , wheres, st.dbMajorVersion, distinct);
            return rs;
        }
        catch (Exception e)
        {
            SetErr(e);
            return null;
        }
    }

    /// <summary>
    /// GetRs
    /// 注意！如选择指定字段select，则字段来自于 ViewName 而不是 TableName
    /// </summary>
    /// <param name="distinct"></param>
    /// <param name="select"></param>
    /// <param name="orderBy"></param>
    /// <param name="topN"></param>
    /// <param name="asAlias"></param>
    /// <param name="useFldExpr"></param>
    /// <param name="commitQueryOrNot"></param>
    public IESRecordset GetRs(bool distinct = false, string select = "", string orderBy = "", int topN = 0, bool asAlias = false, bool useFldExpr = false, bool commitQueryOrNot = false)
    {
        IESRecordset rs;
        cESParams wheres;
        string wherePart;
        string sql;
        try
        {
            wheres = new cESParams();
            wherePart = "";
            wherePart = GetWherePartByFilter(ref wheres);


            // The select argument is passed as FldNames' explicit list with display names as
            // aliases, so a custom select must name only defined fields; an unknown one throws
            // inside the try and turns into a null return. An empty select means every readable
            // field. The caller owns the returned recordset.
            string fldNames = FldNames(EnumFldPrefix.none, asAlias, useFldExpr, false, false, select, true, false, false, true);

            sql = SqlHelper.MakeSql(fldNames
              , ViewSpec
              , wherePart
              , orderBy
              , false //useViewName
              , distinct
              , topN
              , m_oDba.DBMSType
              );

            if (commitQueryOrNot)
            {
                rs = dba.CommitQuery(sql, wheres);
            }
            else
            {
                rs = m_oDba.ExecQuery(sql, wheres);
            }


            return rs;
        }
        catch (Exception e)
        {
            SetErr(e);
            return null;
        }
    }

    /// <summary>
    /// GetList
    /// </summary>
    /// <param name="distinct"></param>
    /// <param name="select"></param>
    /// <param name="orderBy"></param>
    /// <param name="append"></param>
    /// <param name="topN"></param>
    /// <param name="commitQueryOrNot"></param>
    public bool GetList(bool distinct = false, string select = "", string orderBy = "", bool append = false, int topN = 0, bool commitQueryOrNot = false)
    {
        IESRecordset rs = null;
        try
        {
            bool result = true;
            // Falls back to DftOrderFlds when no order is given. With append false, the records
            // already in memory are replaced; with append true the loaded rows are added after
            // them. In batch mode (m_oDba.inQryBatch) nothing is read and the result stays true.
            string o = string.IsNullOrEmpty(orderBy) ? DftOrderFlds : orderBy;
            rs = GetRs(distinct, select, o, topN, false, false, commitQueryOrNot);
            if (rs == null)
            {
                return false;
            }
            if (!m_oDba.inQryBatch)
            {
                result = GetListFromRs(rs, append);
            }
            rs.Close();
            m_bChanged = false;

            return result;
        }
        catch (Exception e)
        {
            SetErr(e);
            return false;
        }
        finally
        {
            using (rs) { }
        }
    }

    private string _CheckSelfRela(bool byFilter = true, int index = 0)
    {
        cESParams wheres = new cESParams();
        if (byFilter)
        {
            GetWherePartByFilter(ref wheres, EnumFldPrefix.tableName);
        }
        else
        {
            GetWherePartByPk(ref wheres, EnumFldPrefix.tableName, false, index);
        }
        return "";
    }

    /// <summary>
    /// Delete
    /// </summary>
    /// <param name="byFilter"></param>
    /// <param name="index"></param>
    /// <param name="useTrans"></param>
    public bool Delete(bool byFilter = true, int index = 0, int useTrans = -1)
    {
        // Byfilter chooses the WHERE: the current filters, or the primary key of the record at
        // index. In key mode with no records, GetWherePartByPk returns "1=2", so nothing is
        // deleted. In filter mode with no filter set, the WHERE is empty and the statement below
        // gets no where clause, so it deletes every row of the table.
        IESRecordset rs = null;
        bool intran = false;
        try
        {
            string wherepart = "";
            cESParams wheres = new cESParams();
            if (byFilter)
            {
                wherepart = GetWherePartByFilter(ref wheres, EnumFldPrefix.tableName);
            }
            else
            {
                wherepart = GetWherePartByPk(ref wheres, EnumFldPrefix.tableName, false, index);
            }
            // 检查自引用冲突 
            if (m_lSelfRela.Count > 0)
            {
                // Self-join check run before deleting. For a relation with Fk parent_id and Pk id
                // it runs a SELECT on son.parent_id from T as son and T, where son.parent_id=T.id
                // and the delete's own WHERE holds. Several relations are ANDed together. Any hit
                // lists each referencing row on its own line and fails with the Prompt of the last
                // relation, or cannot_delete_selfref_exists when that Prompt is 0.
                string sql = "";
                string flds = "";
                string fk = "";
                string pk = "";
                string sqlwhere = "";
                int errprompt = 0;
                for (int i = 0; i < m_lSelfRela.Count; i++)
                {
                    fk = m_lSelfRela[i].Fk;
                    pk = m_lSelfRela[i].Pk;
                    errprompt = m_lSelfRela[i].Prompt;
                    if (i > 0)
                    {
                        flds += ",";
                        sqlwhere += " and ";
                    }
                    flds += "son." + fk + " as " + m_hFlds[fk].FldNameDisp;
                    sqlwhere += "son." + fk + "=" + m_sTableName + "." + pk;
                }
                if (wherepart != "")
                {
                    sqlwhere += " and (" + wherepart + ")";
                }
                sql = SqlHelper.MakeSql(flds, TableSpec + " as son," + TableSpec, sqlwhere);
                rs = m_oDba.ExecQuery(sql, wheres);
                string info = "";
                while (!rs.eof)
                {
                    if (info != "")
                    {
                        info += "\r\n";
                    }
                    info += DBHelper.RecAbstract(rs, 0, 0);
                    rs.MoveNext();
                }
                rs.Close();
                if (info != "")
                {
                    if (errprompt == 0)
                    {
                        errprompt = (int)ErrCode.cannot_delete_selfref_exists;
                    }
                    SetErr(errprompt, CESEnum_ErrType.Customed, info);
                    return false;
                }
            }
            // The statement form depends on the database type. An OLEDB connection, and Oracle,
            // Access or EXT models, use plain "delete from T", and the last three also strip "T."
            // from the WHERE text. Any other type uses the "delete [T] from <from part>" form, and
            // DBHelper.InsertData2_d_ is called with the same from part, WHERE and parameters
            // after the transaction opens and before the delete runs.
            BeginTrans(ref intran);
            string strcmd = "";
            if (m_oDba.DBMSType == DBMSTypes.OTHER_OLEDB)
            {
                strcmd = "delete from " + TableName;
            }
            else if (DBHelper.IsOracle(FdsDbmsType) || DBHelper.IsACCESS(FdsDbmsType))
            {
                strcmd = "delete from " + TableName;
                wherepart = wherepart.Replace(TableName + ".", "");// 16.8 where条件中不能含有表名
            }
            else if (FdsDbmsType == DBMSTypes.EXT)
            {
                strcmd = "delete from " + TableName;
                wherepart = wherepart.Replace(TableName + ".", "");
            }
            else
            {
                if (TableName.StartsWith("[") && TableName.EndsWith("]"))
                {
                    strcmd = "delete " + TableName + " from " + _FromPart();
                }
                else
                {
                    strcmd = "delete [" + TableName + "] from " + _FromPart();
                }
                DBHelper.InsertData2_d_(m_oDba, st, Db, TableName, this._FromPart(), wherepart, wheres);
            }
            if (!string.IsNullOrEmpty(wherepart))
            {
                strcmd = strcmd + " where " + wherepart;
            }
            if (useTrans != -1)
            {
                m_oDba.ExecSql(ref strcmd, wheres, null, false, useTrans);
            }
            else
            {
                m_oDba.ExecSql(ref strcmd, wheres, null, parsed: false);
            }
            bool result = CommitTrans(ref intran);
            // Only a successful key-based delete also removes the record from memory, so the
            // in-memory list keeps matching the table; a filter delete leaves the loaded records
            // untouched.
            if (result && !byFilter)
            {
                RemoveRecord(index);
            }
            return result;
        }
        catch (Exception e)
        {
            SetErr(e);
            return false;
        }
        finally
        {
            using (rs) { }
            EndTrans(intran);
        }
    }

    /// <summary>
    /// LinkFldValue
    /// </summary>
    /// <param name="fldName"></param>
    /// <param name="ps"></param>
    /// <param name="splitChar"></param>
    public string LinkFldValue(string fldName, string ps = "", string splitChar = ",")
    {
        // Joins one field's text across records. With values a, b and c and no ps, the result is
        // "a,b,c". When ps is given, Pubfunc.ToIntArray turns it into record indexes, and their
        // texts are joined in that order.
        if (RecordNum == 0)
        {
            return "";
        }
        string val = "";
        if (ps == "")
        {
            for (int i = 0; i < m_iRecordNum; i++)
            {
                if (i > 0)
                {
                    val += splitChar;
                }
                val += GetFldText(fldName, i);
            }
        }
        else
        {
            int[] vals = Pubfunc.ToIntArray(ps);
            for (int i = 0; i < vals.Length; i++)
            {
                if (i > 0)
                {
                    val += splitChar;
                }
                val += GetFldText(fldName, vals[i]);
            }
        }
        return val;
    }


    /// <summary>
    /// Create
    /// </summary>
    /// <param name="dropIfExists"></param>
    /// <param name="useTrans"></param>
    public bool Create(bool dropIfExists = false, int useTrans = -1)
    {
        // Generates a guarded CREATE TABLE from the field definitions. A field's explicit
        // InnerType wins over the type DBHelper.InnerType derives, key and identity fields are
        // "not null" and the rest "null", and m_sPk becomes the primary key clause. With no
        // fields, the throw is caught here, so the method just records the error and returns
        // false. A failed Drop under dropIfExists ends the method before any CREATE runs.
        bool intran = false;
        try
        {
            if (m_hFlds.Count == 0)
            {
                throw new ESProgException("No fields definded in " + TableName);
            }
            BeginTrans(ref intran);
            if (dropIfExists)
            {
                if (!Drop(useTrans))
                {
                    return false;
                }
            }
            string s = "";
            if (m_oDba.DBMSType == DBMSTypes.OTHER_OLEDB)
            {
                s = String.Format("create table if not exists {0}", TableName);
            }
            else
            {
                s = String.Format("if object_id(N'{0}',N'U') is null create table {0}", SqlHelper.AddSquareBrackets(TableName));
            }
            string fldDefs = "(";
            bool first = true;
            foreach (BOFld f in m_hFlds.Values)
            {
                if (!first)
                {
                    fldDefs += ",";
                }
                fldDefs += "[" + f.FldName + "] "
                    + (string.IsNullOrEmpty(f.InnerType) ? DBHelper.InnerType(m_oDba.DBMSType, f.DataType, f.Len, f.Dec, f.IsIdentity) : f.InnerType)
                    + (string.IsNullOrEmpty(f.Collate) ? "" : " " + f.Collate)
                    + (f.IsPk || f.IsIdentity ? " not null" : " null")
                    + (f.IsIdentity && m_oDba.DBMSType == DBMSTypes.OTHER_OLEDB ? " default ('AUTOINCREMENT')" : "");
                if (first)
                {
                    first = false;
                }
            }
            if (!string.IsNullOrEmpty(m_sPk))
            {
                fldDefs += String.Format(",primary key({0})", m_sPk);
            }
            fldDefs += ")";
            s = s + fldDefs;

            if (useTrans != -1)
            {
                m_oDba.ExecSql(ref s, null, null, false, useTrans);
            }
            else
            {
                m_oDba.ExecSql(ref s, null, null, parsed: false);
            }
            bool result = CommitTrans(ref intran);
            if (!result)
            {
                SetErr(m_oDba.errDescription, m_oDba.errNumber, CESEnum_ErrType.Customed);
            }
            return result;
        }
        catch (Exception e)
        {
            SetErr("BOTable.Create: " + e.Message, CESEnum_ErrType.Customed, "");
            return false;
        }
        finally
        {
            EndTrans(intran);
        }
    }

    /// <summary>
    /// Drop
    /// </summary>
    /// <param name="useTrans"></param>
    public bool Drop(int useTrans = -1)
    {
        // The guard that makes dropping a missing table a no-op depends on the connection type.
        // OLEDB uses "drop table if exists"; a name starting with "#" is looked up in tempdb; any
        // other name goes through object_id with square brackets. There is no catch, so exceptions
        // reach the caller after EndTrans.
        bool intran = false;
        try
        {

            string s = "";

            //不应该用模型的数据库类型来判断实际用什么语句，应该用实际的数据库类型
            //17.1新增判断条件
            DBMSTypes type = m_oDba.DBMSType;
            if (type == DBMSTypes.OTHER_OLEDB)
            {
                s = String.Format("drop table if exists {0}", TableName);
            }
            else if (TableName.StartsWith("#"))
            {
                s = String.Format("if exists (select * from tempdb.dbo.sysobjects where id = object_id('tempdb..{0}')) drop table {0}", TableName);
            }
            else
            {
                s = String.Format("if object_id(N'{0}',N'U') is not null drop table {0}", SqlHelper.AddSquareBrackets(TableName));
            }

            cESParams wheres = new cESParams();
            BeginTrans(ref intran);
            if (useTrans != -1)
            {
                m_oDba.ExecSql(ref s, wheres, null, false, useTrans);
            }
            else
            {
                m_oDba.ExecSql(ref s, wheres, null, parsed: false);
            }
            bool result = CommitTrans(ref intran);
            if (!result)
            {
                SetErr(m_oDba.errDescription, m_oDba.errNumber, CESEnum_ErrType.Customed);
            }
            return result;
        }
        finally
        {
            EndTrans(intran);
        }
    }

    /// <summary>
    /// CreateIndex
    /// </summary>
    /// <param name="idxName"></param>
    /// <param name="idxFlds"></param>
    /// <param name="isUnique"></param>
    /// <param name="clustered"></param>
    public bool CreateIndex(string idxName, string idxFlds, bool isUnique = false, bool clustered = false)
    {
        // Idxname and idxFlds are inserted as given, without brackets. The SQL Server form places
        // the index on the primary filegroup, and an empty unique or clustered option only leaves
        // extra spaces. Useful is not used for this statement, and exceptions reach the caller.
        bool intran = false;
        try
        {

            string s = "";

            //不应该用模型的数据库类型来判断实际用什么语句，应该用实际的数据库类型
            //17.1新增判断条件
            DBMSTypes type = m_oDba.DBMSType;
            if (type == DBMSTypes.OTHER_OLEDB)
            {
                s = String.Format("create index if not exists {0} on {1} ({2})", idxName, TableName, idxFlds);
            }
            else
            {
                s = String.Format("create {0} {1} index {2} on {3} ({4}) on primary", isUnique ? "unique" : "", clustered ? "clustered" : "", idxName, TableName, idxFlds);
            }

            cESParams wheres = new cESParams();
            BeginTrans(ref intran);
            m_oDba.ExecSql(ref s, wheres, null, parsed: false);
            bool result = CommitTrans(ref intran);
            if (!result)
            {
                SetErr(m_oDba.errDescription, m_oDba.errNumber, CESEnum_ErrType.Customed);
            }
            return result;
        }
        finally
        {
            EndTrans(intran);
        }
    }

    /// <summary>
    /// _SetBlobCol
    /// </summary>
    /// <param name="blobCols"></param>
    /// <param name="hasNotNullBlob"></param>
    /// <param name="name"></param>
    /// <param name="value"></param>
    /// <param name="isFile"></param>
    /// <param name="isNull"></param>
    private void _SetBlobCol(ref cESParams blobCols, ref bool hasNotNullBlob, string name, string value, bool isFile = true, bool isNull = false)
    {
        // Appends one blob parameter at position blobCols.count. In file mode a non-empty path
        // must exist on disk, otherwise an exception is raised, while an empty path stores a null
        // blob. HasNotNullBlob is set only when real content is added, and _AddRecord2DB skips the
        // SetBlob call while it stays false. Every inner exception is rewrapped as a plain
        // Exception carrying its message.
        try
        {
            int cindex = blobCols.count;

            if (isFile)
            {
                if (value != "")
                {
                    if (File.Exists(value))
                    {
                        blobCols.SetBlob(cindex, name, value, false);
                        hasNotNullBlob = true;
                    }
                    else
                    {
                        throw new Exception(String.Format("The file {0} does not exist.", value));
                    }
                }
                else
                {
                    blobCols.SetBlob(cindex, name, "", true);
                }
            }
            else
            {
                // 使用 blob存储字符串时，由 isNull 区分空字符串和 blob null
                blobCols.SetBlobStr(cindex, name, value, isNull);
                if (!isNull)
                {
                    hasNotNullBlob = true;
                }
            }
        }
        catch (Exception e)
        {
            throw new Exception("Error in _SetBlobCol: " + e.Message);
        }
    }

    /// <summary>
    /// _SetBlobCol
    /// </summary>
    /// <param name="blobCols"></param>
    /// <param name="hasNotNullBlob"></param>
    /// <param name="f"></param>
    /// <param name="index"></param>
    private void _SetBlobCol(ref cESParams blobCols, ref bool hasNotNullBlob, BOFld f, int index)
    {
        // Ignores non-blob fields. The record's Source is converted with ToString, so a source
        // must be present for that record, and BlobIsFile chooses file mode or string mode.
        if (f.DataType != ESDataTypes.DB_BLOB)
        {
            return;
        }
        string sf = f.Source(index).ToString();
        _SetBlobCol(ref blobCols, ref hasNotNullBlob, f.FldName, sf, f.BlobIsFile, f.IsNull(index));
    }

    /// <summary>
    /// _SetCol
    /// </summary>
    /// <param name="cols"></param>
    /// <param name="name"></param>
    /// <param name="v"></param>
    /// <param name="dataType"></param>
    /// <param name="isNull"></param>
    /// <param name="op"></param>
    /// <param name="plainText"></param>
    /// <param name="cIndex"></param>
    private void _SetCol(ref cESParams cols, string name, object v, ESDataTypes dataType, bool isNull = false, string op = null, bool plainText = false, int cIndex = -1)
    {
        DBHelper.SetColObject(ref cols, name, v, dataType, isNull, op, plainText, cIndex);
    }

    /// <summary>
    /// _SetCol
    /// </summary>
    /// <param name="cols"></param>
    /// <param name="f"></param>
    /// <param name="compareWith"></param>
    /// <param name="index"></param>
    /// <param name="cIndex"></param>
    /// <param name="checkStrLen"></param>
    private void _SetCol(ref cESParams cols, BOFld f, EnumValueType compareWith = EnumValueType.useValue, int index = 0, int cIndex = -1, bool checkStrLen = false)
    {
        // Chooses the value to bind: the current value, the old value, or the filter's first value
        // and operator. A null current string is sent as "", but isNull still follows
        // f.IsNull(index). For old values and filters, isNull is simply v == null. Plain-text
        // marking, as used by SetFldValueCurrentTime, applies only to current values. The name is
        // bracketed unless it already is.
        object v = "";
        string op = "=";
        switch (compareWith)
        {
            case EnumValueType.useValue:
                v = f.Value(index);
                break;
            case EnumValueType.useOldValue:
                v = f.Value(index, true);
                break;
            case EnumValueType.useFilter:
                v = f.Filter.val1;
                op = f.Filter.op;
                break;
        }
        if (compareWith == EnumValueType.useValue && f.DataType == ESDataTypes.DB_STRING && v == null)
        {
            v = "";
        }
        bool isNull = (compareWith == EnumValueType.useValue ? f.IsNull(index) || (v == null) : v == null);
        bool plainText = (compareWith == EnumValueType.useValue ? f.IsPlainText(index) : false);
        if (checkStrLen && !isNull && f.DataType == ESDataTypes.DB_STRING && f.Len > 0 && v.ToString().Length > f.Len)
        {
            throw new ESUserInputException(String.Format(ResourceExternal.LoadResString(35633, @"[{0}] 的值 ""{1}"" 超出了长度 ""{2}"", 请检查值是否正确, 或者增加字段数据类型的长度。")
                , f.FldNameDisp, v.ToString(), f.Len));
        }
        string fName = f.FldName;
        if (!fName.StartsWith("[") || !fName.EndsWith("]"))
        {
            fName = "[" + fName + "]";
        }
        _SetCol(ref cols, fName, v, f.DataType, isNull, op, plainText, cIndex);

    }

    /// <summary>
    /// _SetColWithValue
    /// </summary>
    /// <param name="cols"></param>
    /// <param name="f"></param>
    /// <param name="index"></param>
    /// <param name="oldValue"></param>
    private void _SetColWithValue(ref cESParams cols, BOFld f, int index = 0, bool oldValue = false)
    {
        // Binds the value under the field's unbracketed name with no operator or plain-text flag.
        // _CheckUnique uses it for the first, new-value half of its WHERE parameters.
        object v = f.Value(index, oldValue);
        _SetCol(ref cols, f.FldName, v, f.DataType);

    }

    /// <summary>
    /// _SetColWithFilter
    /// </summary>
    /// <param name="cols"></param>
    /// <param name="f"></param>
    private void _SetColWithFilter(ref cESParams cols, BOFld f)
    {
        _SetCol(ref cols, f.FldName, f.Filter.val1, f.DataType);
    }

    /// <summary>
    /// _FldsChanged
    /// </summary>
    /// <param name="flds"></param>
    /// <param name="index"></param>
    /// <returns></returns>
    private bool _FldsChanged(string flds, int index = 0)
    {
        // Reports whether any listed field's current value differs from its old value, treating
        // null as "". A null to "" change therefore does not count. The comparison is Equals on
        // the boxed values, so the same number held as int and as decimal counts as changed. Every
        // name must be defined, since the lookup uses the indexer.
        if (flds == "")
        {
            return false;
        }
        bool changed = false;
        string[] names = flds.ToLower().Split(',');
        {
            for (int i = 0; i < names.Length; i++)
            {
                BOFld fld = m_hFlds[names[i]];
                object cv = fld.Value(index);    // 当前值
                object ov = fld.Value(index, true);   // 原值
                if (cv == null)
                {
                    cv = "";
                }
                if (ov == null)
                {
                    ov = "";
                }
                if (!cv.Equals(ov))
                {
                    changed = true;
                    break;
                }
            }
        }
        return changed;
    }

    /// <summary>
    /// _CheckUnique
    /// </summary>
    /// <param name="flds"></param>
    /// <param name="index"></param>
    /// <param name="checkInView"></param>
    /// <param name="errCode"></param>
    internal bool _CheckUnique(string flds, int index = 0, bool checkInView = false, int errCode = 0)
    {
        // Skips the query when no key field changed, so an unedited loaded record is not checked
        // against its own row. Otherwise it selects from the table or view where the key equals
        // the new values and NOT the old values. With old code "A" and new "B", that is "code=?
        // and not (code=?)" with "B" and "A", so only another row holding "B" counts as a
        // duplicate. For a new record with null old values, the second part becomes "code is
        // null".
        IESRecordset rs = null;
        try
        {
            if (!_FldsChanged(flds, index))
            {
                return true;
            }
            string[] fns = flds.ToLower().Split(',');
            string info = "";
            cESParams wheres = new cESParams();
            string sql = "";
            string sqlwhere = "";
            string sqlnew = "";
            for (int i = 0; i < fns.Length; i++)
            {
                if (i > 0)
                {
                    info += ", ";
                    sqlwhere += " and ";
                }
                BOFld f = Flds[fns[i]];
                // 只读键且不在视图中检查时，退出
                if (f.ReadOnly && !checkInView)
                {
                    return true;
                }
                _SetColWithValue(ref wheres, f, index);
                sqlwhere += f.FldName + "=?";
                info += f.FldNameDisp + '=' + f.Text(index);
            }
            for (int i = 0; i < fns.Length; i++)
            {
                if (i > 0)
                {
                    sqlnew += " and ";
                }
                BOFld f = Flds[fns[i]];
                if (f.Value(index, true) == null)
                {
                    sqlnew += f.FldName + " is null";
                }
                else
                {
                    // The parameters of the old-value half get a random suffix so they do not
                    // share a name with the new-value parameters of the same fields.
                    _SetCol(ref wheres, f.FldName + "_" + Pubfunc.RandomNo(), f.Value(index, true), f.DataType);
                    sqlnew += f.FldName + "=?";
                }
            }
            sql = SqlHelper.MakeSql(fns[0], 
                checkInView ? ViewSpec : TableSpec, 
                sqlwhere + " and not (" + sqlnew + ")");
            rs = m_oDba.ExecQuery(sql, wheres);
            if (!rs.eof)
            {
                SetErr(errCode == 0 ? (int)ErrCode.duplicate_key : errCode, CESEnum_ErrType.Customed, info);
                return false;
            }
        }
        catch (Exception e)
        {
            SetErr(e);
            return false;
        }
        finally
        {
            using (rs) { }
        }

        return true;
    }

    /// <summary>
    /// CheckUnique
    /// </summary>
    /// <param name="index"></param>
    /// <param name="checkInView"></param>
    public bool CheckUnique(int index = 0, bool checkInView = false)
    {
        // Checks the primary key first, always against the table and with the default error, then
        // each alternate key in Aks order with its own stored error code. The first failure stops
        // the checks, and checkInView applies only to the alternate keys.
        bool res = true;
        if (PkFlds != "")
        {
            res = _CheckUnique(PkFlds, index);
        }
        if (!res)
        {
            return false;
        }
        if (AkNum > 0)
        {
            int errCode = 0;
            foreach (int j in Aks.Keys)
            {
                errCode = 0;
                if (m_hAkErrCode.ContainsKey(j))
                {
                    errCode = m_hAkErrCode[j];
                }
                res = _CheckUnique(m_hAks[j], index, checkInView, errCode);
                if (!res)
                {
                    break;
                }
            }
        }
        return res;
    }
    /// <summary>
    /// _MarkSaved
    /// </summary>
    /// <param name="index"></param>
    public void _MarkSaved(int index = 0)
    {
        // Refreshes only the given record's slot in each field but clears the table-wide
        // m_bChanged. Later _FldsChanged and _UpdateRecord2DB calls work from the state left by
        // Refresh, so this has to run after the record is committed.
        foreach (BOFld f in m_hFlds.Values)
        {
            f.Refresh(index);
        }
        m_bChanged = false;
    }

    /// <summary>
    /// _GatherValueIntoParams
    /// </summary>
    /// <param name="flds"></param>
    /// <param name="valueType"></param>
    /// <param name="index"></param>
    private cESParams _GatherValueIntoParams(string flds, EnumValueType valueType = EnumValueType.useFilter, int index = 0)
    {
        // Builds key parameters, by default from the filters, and skips blob fields. An unknown
        // name records fld_not_defined and returns null, which _UpdateRecord2DB treats as failure.
        cESParams cols = new cESParams();
        string[] ps = flds.ToLower().Split(',');
        BOFld f;
        foreach (string p in ps)
        {
            if (!Flds.TryGetValue(p, out f))
            {
                SetErr(new ESProgException((int)ErrCode.fld_not_defined, p));
                return null;
            }
            if (f.DataType == ESDataTypes.DB_BLOB)
            {
                continue;
            }
            _SetCol(ref cols, f, valueType, index);
        }
        return cols;
    }

    /// <summary>
    /// _GatherValueIntoParams
    /// </summary>
    /// <param name="flds"></param>
    /// <param name="cols"></param>
    /// <param name="blobCols"></param>
    /// <param name="hasNotNullBlob"></param>
    /// <param name="index"></param>
    /// <param name="valueType"></param>
    /// <param name="generateSysId"></param>
    /// <param name="checkStrLen"></param>
    private bool _GatherValueIntoParams(string flds, 
        ref cESParams cols, 
        ref cESParams blobCols, 
        ref bool hasNotNullBlob, 
        int index = 0, 
        EnumValueType valueType = EnumValueType.useValue, 
        bool generateSysId = true, 
        bool checkStrLen = false)
    {
        // Walks the listed fields in order. Identity fields are skipped. Outside OLEDB, an updtime
        // field with a null value is held back for the block after the loop. Missing system ids
        // are generated into the record itself, because the later blob WHERE and _MarkSaved both
        // need the real key. Non-blob values go to cols with cIndex numbered from 0, and blobs go
        // to blobCols.
        string[] ps = flds.ToLower().Split(',');
        BOFld f;
        object tempObj = null;
        // true: 遍历到Updtime字段且该字段值为null
        bool updTimeValueIsNull = false;
        int cIndex = -1;
        foreach (string p in ps)
        {
            if (!Flds.TryGetValue(p, out f))
            {
                SetErr(new ESProgException((int)ErrCode.fld_not_defined, p));
                return false;
            }
            // 跳过自增主键
            if (!f.IsIdentity)
            {
                if (f.FldName.ToLower() == "updtime" && m_oDba.DBMSType != DBMSTypes.OTHER_OLEDB && f.Value(index, false) == null)
                {
                    updTimeValueIsNull = true;
                }
                else
                {
                    if (generateSysId)
                    {
                        tempObj = f.Value(index, false);
                        // 当值为0或空串时才产生Sid，避免在一次保存多条记录时产生重复值
                        if (f.SysIdName != CESEnum_SysId.none)
                        {
                            if (_IsCharSysId(f.SysIdName))
                            {
                                if (tempObj == null || ((string)tempObj) == "")
                                {
                                    f.SetValue(DBHelper.GetSysId_s(m_oDba, f.SysIdName), index, false, null, Enum_FldValueState.normal);
                                }
                            }
                            else if (tempObj == null || (int)tempObj == 0)
                            {
                                f.SetValue(DBHelper.GetSysId(m_oDba, f.SysIdName), index, false, null, Enum_FldValueState.normal);
                            }
                        }
                    }


                    if (f.DataType != ESDataTypes.DB_BLOB)
                    {
                        cIndex++;
                        _SetCol(ref cols, f, valueType, index, cIndex, checkStrLen);
                    }
                    else
                    {
                        _SetBlobCol(ref blobCols, ref hasNotNullBlob, f, index);
                    }
                }
            }
        }
        //表如果有`Updtime`字段,需要赋值
        if (m_oDba.DBMSType != DBMSTypes.OTHER_OLEDB)
        {
            if (Flds.TryGetValue("updtime", out f))
            {
                //需要判断`UpdTime`是否是flds的一员

                if (Pubfunc.f_itemExists("updtime", flds.ToLower(), ",") && updTimeValueIsNull == false)
                {
                    return true;
                }
                else
                {
                    SetFldValueCurrentTime("updtime", index);
                    cIndex++;
                    _SetCol(ref cols, f, valueType, index, cIndex);
                }
            }
        }

        return true;
    }

    /// <summary>
    /// GetWherePartByPk
    /// </summary>
    /// <param name="whereParas"></param>
    /// <param name="fldPrefix"></param>
    /// <param name="useTableAlias"></param>
    /// <param name="index"></param>
    /// <param name="useViewName"></param>
    /// <param name="useOldValue"></param>
    public string GetWherePartByPk(ref cESParams whereParas, EnumFldPrefix fldPrefix = EnumFldPrefix.none, bool useTableAlias = false, int index = -1, bool useViewName = false, bool useOldValue = false)
    {
        // Builds a key match for one record or, with index -1, for every record, ORed together.
        // Two records keyed by id give "((id=?) or (id=?))" plus one parameter per key field per
        // record, in that order. With no records it returns "1=2", which matches nothing.
        if (m_iRecordNum == 0)
        {
            return "1=2";
        }
        string wherePart = "";
        string prefix = "";
        int first = 0;
        int last = m_iRecordNum;
        switch (fldPrefix)
        {
            case EnumFldPrefix.tableName:
                prefix = m_sTableName + '.';
                break;
            case EnumFldPrefix.viewName:
                prefix = m_sViewName + '.';
                break;
            case EnumFldPrefix.tableAlias:
                prefix = m_sTableAlias + '.';
                break;
        }
        if (index != -1)
        {
            first = index;
            last = index + 1;
        }
        string sqlPkStr = "";
        for (int i = first; i < last; i++)
        {
            if (i > first)
            {
                wherePart += " or ";
            }
            sqlPkStr = "";
            foreach (BOFld f in m_hFlds.Values)
            {
                if (!f.IsPk)
                {
                    continue;
                }
                if (sqlPkStr != "")
                {
                    sqlPkStr += " and ";
                }
                sqlPkStr += prefix + f.FldName + "=?";
                _SetCol(ref whereParas, f, (useOldValue ? EnumValueType.useOldValue : EnumValueType.useValue), i);
            }
            wherePart += "(" + sqlPkStr + ")";
        }
        if (!string.IsNullOrEmpty(wherePart))
        {
            wherePart = "(" + wherePart + ")";
        }
        return wherePart;
    }

    /// <summary>
    /// GetWherePartByFilter
    /// </summary>
    /// <param name="wheres"></param>
    /// <param name="fldPrefix"></param>
    /// <param name="callByUpdateByFilter"></param>
    public string GetWherePartByFilter(ref cESParams wheres, EnumFldPrefix fldPrefix = EnumFldPrefix.none, bool callByUpdateByFilter = false)
    {
        // Each filtered field adds one parenthesised group, and the groups are ANDed. Within a
        // field the extra values are ORed, or ANDed for not like. Placeholders and _SetCol calls
        // are made in the same order, since the parameters bind by position. A table name that
        // splits into four or more parts on "].[", such as "[srv].[db].[dbo].[t]", drops the
        // column prefix.
        string wherePart = "";
        string sqlFldStr = "";
        string sqlFldValStr = "";
        string fldName = "";
        string fldNameTemp = "";

        string[] tableNameArr = m_sTableName.Replace("]]", "").Split(new[] { "].[" }, StringSplitOptions.None);
        if (tableNameArr.Length >= 4)
        {
            fldPrefix = EnumFldPrefix.none;
        }
        foreach (BOFld f in Flds.Values)
        {
            if (string.IsNullOrEmpty(f.Filter.op))
            {
                continue;
            }
            switch (fldPrefix)
            {
                case EnumFldPrefix.tableName:
                    if (m_sTableName.StartsWith("[") && m_sTableName.EndsWith("]"))
                    {
                        fldNameTemp = m_sTableName + "." + f.FldName;
                    }
                    else
                    {
                        fldNameTemp = "[" + m_sTableName + "].[" + f.FldName + "]";
                    }
                    break;
                case EnumFldPrefix.viewName:
                    if (m_sViewName.StartsWith("[") && m_sViewName.EndsWith("]"))
                    {
                        fldNameTemp = m_sViewName + "." + f.FldName;
                    }
                    else
                    {
                        fldNameTemp = "[" + m_sViewName + "].[" + f.FldName + "]";
                    }
                    break;
                case EnumFldPrefix.tableAlias:
                    if (m_sTableAlias.StartsWith("[") && m_sTableAlias.EndsWith("]"))
                    {
                        fldNameTemp = m_sTableAlias + "." + f.FldName;
                    }
                    else
                    {
                        fldNameTemp = "[" + m_sTableAlias + "].[" + f.FldName + "]";
                    }
                    break;
                default:
                    fldNameTemp = "[" + f.FldName + "]";
                    break;
            }
            fldName = f.FldName;
            int s;
            int k;
            int j;
            int i;
            int n;
            int p;
            string v;
            switch (f.Filter.op)
            {
                case "like":
                    // Like values with no % at either end are wrapped, so "ab" with the extra
                    // value "cd" gives "([name] like ? or [name] like ?)" with "%ab%" and "%cd%".
                    sqlFldStr = fldNameTemp + " like ?";
                    v = f.Filter.val1.ToString();
                    // A value with no % at either end is wrapped as %v%; a value starting or
                    // ending with % is used as given. An empty value becomes %%.
                    if (v.Length == 0 || (v[0] != '%' && v[v.Length - 1] != '%'))
                    {
                        v = '%' + v + '%';
                    }
                    _SetCol(ref wheres, fldName, v, f.DataType, false, f.Filter.op);
                    p = 0;
                    while (p < f.Filter.vals.Count)
                    {
                        v = f.Filter.vals[p].ToString();
                        if (v.Length == 0 || (v[0] != '%' && v[v.Length - 1] != '%'))
                        {
                            v = '%' + v + '%';
                        }
                        _SetCol(ref wheres, fldName, v, f.DataType, false, f.Filter.op);
                        sqlFldStr = sqlFldStr + " or " + fldNameTemp + " like ?";
                        p++;
                    }
                    break;
                case "not like":
                    sqlFldStr = fldNameTemp + "not like ?";
                    v = f.Filter.val1.ToString();
                    if (v[0] != '%' && v[v.Length - 1] != '%')
                    {
                        v = '%' + v + '%';
                    }
                    _SetCol(ref wheres, fldName, v, f.DataType, false, f.Filter.op);
                    n = 0;
                    while (n < f.Filter.vals.Count)
                    {
                        v = f.Filter.vals[n].ToString();
                        if (v[0] != '%' && v[v.Length - 1] != '%')
                        {
                            v = '%' + v + '%';
                        }
                        _SetCol(ref wheres, fldName, v, f.DataType, false, f.Filter.op);
                        sqlFldStr = sqlFldStr + " and " + fldNameTemp + "not like ?";
                        n++;
                    }
                    break;
                case "relike":
                    // Relike reverses the test: the parameter is the longer text, and the row
                    // matches when its column value appears inside that parameter.
                    sqlFldStr = string.Format("? like '%'+{0}+'%'", fldNameTemp);
                    v = f.Filter.val1.ToString();
                    _SetCol(ref wheres, fldName, v, f.DataType, false, f.Filter.op);
                    i = 0;
                    while (i < f.Filter.vals.Count)
                    {
                        v = f.Filter.vals[i].ToString();
                        _SetCol(ref wheres, fldName, v, f.DataType, false, f.Filter.op);
                        sqlFldStr = sqlFldStr + " or " + string.Format("? like '%'+{0}+'%'", fldNameTemp);
                        i++;
                    }
                    break;
                case "between":
                    sqlFldStr = fldNameTemp + ">=? and " + fldNameTemp + "<=?";
                    _SetCol(ref wheres, fldName, f.Filter.val1, f.DataType, false, ">=");
                    _SetCol(ref wheres, fldName, f.Filter.val2, f.DataType, false, "<=");
                    break;
                case "in":
                case "not in":
                    // For UpdateByFilter the values are joined into one list, quoted unless the
                    // field is numeric, and bound as one plain-text parameter. The values A and
                    // O'B become "('A','O''B')", and no placeholder is added to the SQL text.
                    if (callByUpdateByFilter)
                    {
                        sqlFldStr = "";
                        sqlFldValStr = f.Filter.val1.ToString();
                        for (s = 0; s < f.Filter.vals.Count; s++)
                        {
                            Pubfunc.f_appItemToList(f.Filter.vals[s].ToString(), ref sqlFldValStr);
                        }
                        if (f.DataType != ESDataTypes.DB_INT && f.DataType != ESDataTypes.DB_REAL)
                        {
                            // 用引号，避免 "in (0116, 0081)" 类似的错误，原本视为"in(116,81)", 实际上那是字符串 
                            sqlFldValStr = "'" + sqlFldValStr.Replace("'", "''").Replace(",", "','") + "'";
                        }
                        sqlFldValStr = "(" + sqlFldValStr + ")";
                        _SetCol(ref wheres, fldName, sqlFldValStr, ESDataTypes.DB_STRING, false, f.Filter.op, true);
                    }
                    else
                    {
                        // Up to 1980 extra values, each item gets its own placeholder and
                        // parameter. Above that, everything is merged into one quoted plain-text
                        // parameter behind a single placeholder.
                        if (f.Filter.vals.Count <= 1980)
                        {
                            sqlFldStr = fldNameTemp + " " + f.Filter.op + " (?";
                            _SetCol(ref wheres, fldName, f.Filter.val1, f.DataType);
                            for (j = 0; j < f.Filter.vals.Count; j++)
                            {
                                sqlFldStr += ",?";
                                _SetCol(ref wheres, fldName, f.Filter.vals[j], f.DataType);
                            }
                            sqlFldStr += ")";
                        }
                        else
                        {
                            // 值过多时合并为一个参数
                            sqlFldStr = fldNameTemp + " " + f.Filter.op + " (?";
                            sqlFldValStr = f.Filter.val1.ToString();
                            for (int ok = 0; ok < f.Filter.vals.Count; ok++)
                            {
                                Pubfunc.f_appItemToList(f.Filter.vals[ok].ToString(), ref sqlFldValStr);
                            }
                            if (f.DataType != ESDataTypes.DB_INT && f.DataType != ESDataTypes.DB_REAL)
                            {
                                // 用引号，避免 "in (0116, 0081)" 类似的错误，原本视为"in(116,81)",实际上那是字符串 
                                sqlFldValStr = "'" + sqlFldValStr.Replace("'", "''").Replace(",", "','") + "'";
                            }
                            sqlFldStr += ")";

                            _SetCol(ref wheres, fldName, sqlFldValStr, ESDataTypes.DB_STRING, false, f.Filter.op, true);

                        }

                    }
                    break;
                case "is null":
                case "is not null":
                    sqlFldStr = fldNameTemp + " " + f.Filter.op;
                    break;
                case "empty":
                    // Matches NULL or empty string. The single parameter is marked plain text and
                    // carries that condition text as its operator.
                    sqlFldStr = string.Format("{0} is null or {0}=''", fldNameTemp);
                    _SetCol(ref wheres, fldName, "", f.DataType, false, "is null or " + fldNameTemp + "=''", true);
                    break;
                default:
                    sqlFldStr = fldNameTemp + f.Filter.op + "?";
                    _SetCol(ref wheres, fldName, f.Filter.val1, f.DataType, false, f.Filter.op);
                    k = 0;
                    while (k < f.Filter.vals.Count)
                    {
                        _SetCol(ref wheres, fldName, f.Filter.vals[k], f.DataType, false, f.Filter.op);
                        sqlFldStr = sqlFldStr + " or " + fldNameTemp + f.Filter.op + "?";
                        k++;
                    }
                    break;
            }
            if (wherePart != "")
            {
                wherePart += " and ";
            }
            wherePart = wherePart + "(" + sqlFldStr + ")";
        }
        return wherePart;
    }

    /// <summary>
    /// True as soon as any field has a filter operator set; ClearFilter and ClearValuesAndFilter
    /// bring it back to false.
    /// </summary>
    internal bool HasFilter_()
    {
        bool res = false;
        foreach (BOFld f in Flds.Values)
        {
            if (!string.IsNullOrEmpty(f.Filter.op))
            {
                res = true;
                break;
            }
        }
        return res;
    }

    /// <summary>
    /// A database NULL returns null, and blob columns that read as null return "". DB_REAL is read
    /// as double, while _str2Value produces decimal for the same type. In file mode the returned
    /// value is the path the blob was written to. That path defaults to fieldname_timestamp plus
    /// BlobFileExt, or just the field name for es_application, placed under m_sSourceFilePath, and
    /// is made unique except for the three tables named below.
    /// </summary>
    private object _GetFldValueFromRs(BOFld f, IESRecordset rs, bool useFldAlias = false)
    {
        if (rs.get_fieldIsNull(f.ColIndexInRs))
        {
            return null;
        }

        object v;
        switch (f.DataType)
        {
            case ESDataTypes.DB_STRING:
                v = rs.get_fieldsText(f.ColIndexInRs);
                break;
            case ESDataTypes.DB_INT:
                v = rs.get_fieldsInt(f.ColIndexInRs);
                break;
            case ESDataTypes.DB_REAL:
                v = rs.get_fieldsDouble(f.ColIndexInRs);
                break;
            case ESDataTypes.DB_DATETIME:
                v = rs.get_fieldsDate(f.ColIndexInRs);
                break;
            case ESDataTypes.DB_BLOB:
                bool isnull = false;
                if (f.BlobIsFile)
                {
                    string fn = f.DftBlobFileName;
                    if (!string.IsNullOrEmpty(TableName) && TableName.ToLower() != "es_application")
                    {
                        if (fn == "")
                        {
                            fn = f.FldName + '_' + Pubfunc.GetTimestamp() + f.BlobFileExt;
                        }
                    }
                    else
                    {
                        if (fn == "")
                        {
                            fn = f.FldName;
                        }
                    }

                    fn = Pubfunc.FileSpec(m_sSourceFilePath, fn);

                    string msg = "";
                    if (!string.IsNullOrEmpty(TableName) && TableName.ToLower() != "es_homeinfo" && TableName.ToLower() != "es_sysinfo" && TableName.ToLower() != "es_application")
                    {
                        fn = Pubfunc.GetPathNotRepeat(fn, ref msg); //表中有很多条BLOB数据，当这些BLOB列的filename相同时，导出的文件会互相覆盖
                    }
                    rs.ReadBlobToFile(f.ColIndexInRs, fn, ref isnull);
                    v = isnull ? (object)"" : (object)fn;
                }
                else
                {
                    string sb = "";
                    rs.ReadBlobToStr(f.ColIndexInRs, ref sb, ref isnull);
                    v = isnull ? (object)"" : (object)sb;
                }
                break;
            default:
                v = rs.get_fieldsText(f.ColIndexInRs);
                break;
        }
        return v;
    }

    /// <summary>
    /// GetListFromRs
    /// </summary>
    /// <param name="rs"></param>
    /// <param name="append"></param>
    /// <param name="topN"></param>
    /// <param name="useFldAlias"></param>
    public bool GetListFromRs(IESRecordset rs, bool append = false, int topN = 0, bool useFldAlias = false)
    {
        // With append false the current records and count are cleared first. When every
        // primary-key field is in the recordset, rows with a primary key already seen are skipped,
        // so keys 1, 1, 2 load as 2 records. Fields without a matching column get null. TopN
        // counts only the records added. After an exception, the rows added so far stay loaded and
        // the method returns false.
        if (!append)
        {
            ClearValues();
        }
        if (rs.eof)
        {
            return true;
        }
        int i = 0;
        object v;

        // 记录集中含主键字段时，按主键去除重复记录
        bool check = false;
        HashSet<string> recDic = new HashSet<string>();
        string rec = "";
        bool isDup = false;
        if (PkFlds != "" && DBHelper._FldsInRs(rs, PkFlds))
        {
            check = true;
        }
        try
        {
            DBHelper.GetFldColIndexInRs(rs, Flds);
            while (!rs.eof)
            {
                if (check)
                {
                    rec = DBHelper.RecAbstract(rs, PkFlds);
                    isDup = !recDic.Add(rec);
                }
                if (!isDup)
                {
                    foreach (BOFld f in Flds.Values)
                    {
                        v = f.ColIndexInRs < 0 ? null : _GetFldValueFromRs(f, rs, false);
                        f.AddValues(v, true, 1);
                    }
                    m_iRecordNum++;
                    i++;
                    if (topN > 0 && i == topN)
                    {
                        break;       // topN
                    }
                }
                rs.MoveNext();
            }
            return true;
        }
        catch (Exception e)
        {
            SetErr(e);
            return false;
        }
    }

    /// <summary>
    /// Loads at most one row and replaces any records already in memory.
    /// </summary>
    private bool _GetFirstRecordFromRs(IESRecordset rs)
    {
        return GetListFromRs(rs, false, 1);
    }

    /// <summary>
    /// Without a database the result is just the bracketed name. With one, it is the full spec and,
    /// when withAs is true, an alias with the bare name. Table orders in database sales gives
    /// "[sales]..[orders] as [orders]", so conditions prefixed with the table name still resolve.
    /// </summary>
    internal string _FromPart(bool fromView = false, bool withAs = true)
    {
        string tstr = "";
        if (fromView)
        {
            tstr = ViewSpec;
        }
        else
        {
            tstr = TableSpec;
        }

        string atable = "";
        if (fromView)
        {
            if (ViewName.StartsWith("[") && ViewName.EndsWith("]"))
            {
                atable = ViewName;
            }
            else
            {
                atable = "[" + ViewName + "]";
            }
            if (string.IsNullOrEmpty(Db))
            {
                tstr = atable;
            }
            else
            {
                tstr = ViewSpec;
                if (withAs)
                {
                    tstr = tstr + " as [" + ViewName + "]";
                }
            }
        }
        else
        {
            if (TableName.StartsWith("[") && TableName.EndsWith("]"))
            {
                atable = TableName;
            }
            else
            {
                atable = "[" + TableName + "]";
            }
            if (string.IsNullOrEmpty(Db))
            {
                tstr = atable;
            }
            else
            {
                tstr = TableSpec;
                if (withAs)
                {
                    tstr = tstr + " as [" + TableName + "]";
                }
            }
        }
        return tstr;
    }

    /// <summary>
    /// Selects which value of a field _SetCol binds: the record's current value, its old value, or
    /// the field's filter.
    /// </summary>
    private enum EnumValueType
    {
        useValue,
        useOldValue,
        useFilter
    }

    private enum ErrCode
    {
        Undefined = -1,
        sysId_not_defined = cstErrStart,
        fld_not_defined = cstErrStart + 1,
        getone_not_found = cstErrStart + 2,
        cannot_delete_selfref_exists = cstErrStart + 3,
        duplicate_key = cstErrStart + 4,
        string_too_long = cstErrStart + 5,
        is_not_date = cstErrStart + 6
    }

    /// <summary>
    /// _TryGetValue
    /// </summary>
    /// <param name="fldName"></param>
    private BOFld _TryGetValue(string fldName)
    {
        // Expects a lower-cased name and throws ESProgException naming the field and table. The
        // public getters and setters go through it, so unlike ToString they fail on unknown names.
        BOFld f;
        if (!m_hFlds.TryGetValue(fldName, out f))
        {
            throw new ESProgException(String.Format("Field '{0}' not defined in table '{1}'", fldName, TableName));
        }
        return f;
    }

    /// <summary>
    /// CheckColumnLen
    ///检测当前表字段长度,如果发现表字段过大,警告数据库管理员,停止继续写入业务数据
    /// </summary>
    internal void CheckColumnLen()
    {

        // Runs only on SQL Server connections. When Db names a database other than the
        // connection's, it opens a separate accessor for that database, closes it in the finally
        // block, and returns quietly when the accessor cannot be created. Any error is re-raised
        // through ThrowError.
        if (m_oDba.DBMSType != DBMSTypes.MSSQLSERVER)
        {
            return;
        }
        try
        {
            IDBAccessor dba = null;
            if (!string.IsNullOrEmpty(Db) && m_oDba.db != Db)
            {
                CESTypeConnState csh = m_oConnState;
                csh.db = Db;
                dba = DBHelper.CreateDba(csh);
                if (dba == null)
                {
                    //如果dba为null说明数据源有问题
                    return;
                }
            }
            else
            {
                dba = m_oDba;
            }
            Dictionary<string, int> fldlens;
            try
            {
                fldlens = DBHelper.GetColumnLen(dba, TableName);
            }
            finally
            {
                if (dba != m_oDba)
                {
                    dba.Close();
                }
            }
            if (fldlens == null)
            {
                return;
            }
            BOFld f;
            // Reported column lengths are matched to field keys exactly or in square brackets, so
            // the names must match the lower-cased keys. A field's Len is raised to the database
            // length, or set to it when the database reports 0, before the field's own CheckLen
            // runs.
            foreach (string fldname in fldlens.Keys)
            {
                if (m_hFlds.ContainsKey(fldname))
                {
                    f = m_hFlds[fldname];
                }
                else if (m_hFlds.ContainsKey(SqlHelper.AddSquareBrackets(fldname)))
                {
                    f = m_hFlds[SqlHelper.AddSquareBrackets(fldname)];
                }
                else
                {
                    continue;
                }
                if (fldlens[fldname] == 0 || f.Len < fldlens[fldname])
                {
                    f.Len = fldlens[fldname];
                }
                f.TableName = TableName;
                f.CheckLen();
            }
        }
        catch (Exception e)
        {
            ThrowError(e.Message);
        }
    }
    /// <summary>
    /// Applies the same string-length rule as SetFldValue's checkValueLength, but names only the
    /// field's display name in the error, not the table. Unknown fields throw through
    /// _CheckFldDefined.
    /// </summary>
    internal void CheckFldLen(string fldName, object v)
    {
        string name = fldName.ToLower();
        _CheckFldDefined(name);
        BOFld f = m_hFlds[name];
        if (f.DataType == ESDataTypes.DB_STRING)
        {
            if (f.Len > 0)
            {
                int len = f.Len;
                if (v != null && v.ToString().Length > f.Len)
                {
                    throw new ESUserInputException((int)ErrCode.string_too_long, f.FldNameDisp, len.ToString(), v.ToString());
                }
            }
        }

    }
}
