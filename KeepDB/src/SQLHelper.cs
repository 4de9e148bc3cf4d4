/*
 * Builds SQL text for selects, paged reads and filter conditions, and runs paged reads through an
 * IDBAccessor. MakeSql builds a select from its parts, and _decomposeSql splits a finished
 * statement back into those parts. GetOnePage and GetOnePageForLargeRc run a count query first.
 * They then pick either one paged statement (TOP, ROW_NUMBER or OFFSET/FETCH) or a two-step plan
 * that fills a #qry temp table and reads one page from it. Filter items become where text holding
 * <@COND_n> tokens whose values go into a cESParams, and the parameter-taking MakeSql later
 * replaces each token name with a literal. In multi-statement plans, each statement has its ?
 * marks renamed and its values substituted before it runs, and the temp-table statements must run
 * before the final read.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using CLDBCommon;

/// <summary>
/// 仿照ES中间件操作数据的二进制接口
/// 
/// </summary>
public static class SqlHelper
{
    #region Select相关


    #region MakeSql

    /// <summary>
    /// Joins the parts in select order: select, optional distinct, TOP n (MSSQL only), column list,
    /// from, optional where, order by (reversed on request), then LIMIT n (MySQL only). For any
    /// other dbms, topNum is ignored. Example: ("a,b","t","x=1","a desc", reverseOrder true, topNum
    /// 5) gives "select top 5 a,b from t where x=1 order by a asc".
    /// </summary>
    public static string MakeSql(string selectPart, string fromPart, string wherePart = "", string orderPart = "", bool reverseOrder = false, bool hasDistinct = false, int topNum = 0, DBMSTypes dbms = DBMSTypes.MSSQL)
    {
        StringBuilder temp = new StringBuilder();
        temp.Append("select");
        if (hasDistinct)
        {
            temp.Append(" distinct");
        }
        if (topNum > 0 && dbms == DBMSTypes.MSSQL)
        {
            temp.Append(" top " + topNum.ToString());
        }
        temp.Append(" ");
        temp.Append(selectPart);
        temp.Append(" from ");
        temp.Append(fromPart);
        // A where clause is added only when wherePart is non-empty, so callers pass "" for no
        // filter.
        if (wherePart != "")
        {
            temp.Append(" where ");
            temp.Append(wherePart);
        }
        // orderPart is checked for null as well as empty. reverseOrder is how the paging code
        // reads rows from the end of the ordering.
        if (orderPart != null && orderPart != "")
        {
            temp.Append(" order by ");
            if (reverseOrder)
                temp.Append(_ReverseOrder(orderPart));
            else temp.Append(orderPart);
        }
        if (topNum > 0 && dbms == DBMSTypes.MySQL)
        {
            temp.Append(" limit " + topNum.ToString());
        }
        return temp.ToString();
    }

    /// <summary>
    /// 在sql后面附加条件表达式(如果之前有条件语句比如where,会用and连接)
    /// </summary>
    /// <param name="sql">原始sql</param>
    /// <param name="condSql">附加的条件语句,可以是<@Cond_n>形式的。也可以是添加至where语句后的文本表达式</param>
    /// <returns></returns>
    public static string GetSql_AddCond(string sql, string condSql)
    {
        //已经过滤的结果 可以再过滤了
        //电信嵌套select的语句不用特殊处理了，这个问题通过附加twhere来搞定了
        if (string.IsNullOrEmpty(condSql))
        {
            // With no condition to add, the statement comes back unchanged.
            return sql;
        }
        string s = sql;
        // The last " WHERE " is found case-insensitively, and the new condition is placed in front
        // of the existing one, joined with and. Example: "select * from t where a=1" plus "b=2"
        // becomes "select * from t WHERE b=2 and a=1". Requiring i > 0 means a match at position 0
        // counts as no where.
        int i = s.ToUpper().LastIndexOf(" WHERE ");
        if (i > 0)
        {
            s = s.Substring(0, i) + " WHERE " + condSql + " and " + s.Substring(i + " WHERE ".Length);
        }
        else
        {
            // Without a where, the condition goes before the first GROUP BY so it filters rows
            // before grouping. Failing that, it goes before the last ORDER BY, and otherwise it is
            // appended at the end. The matched keyword is rewritten in upper case.
            int j = s.ToUpper().IndexOf(" GROUP BY ");
            if (j > 0)
            {
                s = s.Substring(0, j) + " WHERE " + condSql + " GROUP BY " + s.Substring(j + " GROUP BY ".Length);
            }
            else
            {
                int k = s.ToUpper().LastIndexOf(" ORDER BY ");
                if (k > 0)
                {
                    s = s.Substring(0, k) + " WHERE " + condSql + " ORDER BY " + s.Substring(k + " ORDER BY ".Length);
                }
                else
                {
                    s = s + " WHERE " + condSql;
                }
            }

        }
        return s;
    }
    /// <summary>
    /// Flips the direction of each comma-separated order item, and items with no direction count as
    /// ascending and become desc. Directions are first turned into &lt;asc&gt;/&lt;desc&gt; markers
    /// and replaced only at the end, so the two final Replace calls cannot undo each other.
    /// </summary>
    private static string _ReverseOrder(string orderBy)
    {
        //仅处理最简单的情况 a asc,b desc,c
        //不支持函数等语句，用asc和desc做为关键字进行分析
        StringBuilder sb = new StringBuilder();
        string[] items = orderBy.Split(',');
        for (int i = 0; i < items.Length; i++)
        {
            if (i > 0)
            {
                sb.Append(",");
            }
            // The pattern needs whitespace before desc and allows only trailing whitespace after
            // it, so a name merely ending in "desc", such as xdesc, is not taken as a direction.
            if (Regex.Match(items[i], @"\s+desc\s*$", RegexOptions.IgnoreCase).Success)
            {
                sb.Append(Regex.Replace(items[i], @"\s+desc\s*$", " <desc>", RegexOptions.IgnoreCase));
            }
            else if (Regex.Match(items[i], @"\s+asc\s*$", RegexOptions.IgnoreCase).Success)
            {
                sb.Append(Regex.Replace(items[i], @"\s+asc\s*$", " <asc>", RegexOptions.IgnoreCase));
            }
            else
            {
                sb.Append(items[i]);
                sb.Append(" <asc>");
            }
        }
        // Example: "a asc,b desc,c" becomes "a <asc>,b <desc>,c <asc>" in the loop and "a desc,b
        // asc,c desc" after the two replacements.
        return sb.ToString().Replace("<asc>", "desc").Replace("<desc>", "asc");
    }

    #endregion

    #region  分页SQL语句

    /// <summary>
    /// 获取分页数据
    /// </summary>
    /// <param name="pageSize">页记录数,0表示不分页</param>
    /// <param name="selectPart">查询字段 select 与 from之间的内容</param>
    /// <param name="fromPart">表名 from与where之间的内容</param>
    /// <param name="wherePart">筛选部分 where 与 order by 之间的内容</param>
    /// <param name="orderPart">排序部分 order by后的内容</param>
    /// <param name="dba"></param>
    /// <param name="pars"></param>
    /// <param name="pageNo">要获取的页码(ref) 从输0调用的页码</param>
    /// <param name="pageCount">总页数(out)</param>
    /// <param name="totalRecordCount">总记录数(out)</param>
    /// <returns></returns>
    /// <param name="dbVer">数据库版本</param>
    public static IESRecordset GetOnePage(IDBAccessor dba, int pageSize, ref int pageNo, ref int pageCount, ref int totalRecordCount, string selectPart, string fromPart, string wherePart, string orderPart, cESParams pars, int dbVer, bool hasDistinct = false, bool notUseOffset = false)
    {
        // Runs one count query and then one or two page statements. pageNo, pageCount and
        // totalRecordCount are written back through ref.
        IESRecordset res;
        string sql = "";

        // pageSize 0 means no paging. The whole ordered result is returned and totalRecordCount is
        // its row count, while pageNo and pageCount stay as passed.
        if (pageSize == 0)
        {
            //不分页
            sql = MakeSql(selectPart, fromPart, wherePart, orderPart, hasDistinct: hasDistinct);

            res = dba.CommitQuery(sql, pars);
            totalRecordCount = (res == null) ? 0 : res.rowCount;
            return res;
        }

        // With distinct, the count must be over distinct rows, so the distinct select is wrapped
        // as a derived table. Otherwise a plain count(1) query replaces this text.
        string sql_count = MakeSql(selectPart, fromPart, wherePart, hasDistinct: hasDistinct);
        if (hasDistinct)
        {
            sql_count = string.Format(@"select count(*) from ({0}) a", sql_count);
        }
        else
        {
            sql_count = MakeSql("count(1)", fromPart, wherePart, hasDistinct: hasDistinct);
        }
        int rc = 0;
        res = dba.CommitQuery(sql_count, pars, null, false, false, true);
        // rc is the first column of the count result, or 0 when the count query returns no row.
        if (res.rowCount == 0)
        {
            rc = 0;
        }
        else
        {
            rc = res.get_fieldsInt(0);
        }
        totalRecordCount = rc;

        List<string> selectList = new List<string>();
        StringBuilder sbSql = new StringBuilder();
        // All rows fit on one page. The requested page number is reset to 1, and pageCount is 0
        // for an empty result and 1 otherwise.
        if (rc <= pageSize)
        {
            sql = MakeSql(selectPart, fromPart, wherePart, orderPart, hasDistinct: hasDistinct);
            selectList.Add(sql);
            pageNo = 1;
            pageCount = rc == 0 ? 0 : 1;
        }
        else
        {
            // The page count rounds up: rc 23 with pageSize 10 gives 3 pages.
            int pcount = (int)Math.Ceiling((decimal)rc / pageSize);
            pageCount = pcount;

            //检查是否为mssql，才可以用临时表
            //sql 2000 明确不支持row_number()，一定要排除掉
            if (dba.DBMSType == DBMSTypes.MSSQL && dbVer >= 611 && !string.IsNullOrWhiteSpace(orderPart))
            {
                //记录版本大于6.1.1才可以用row_number()over(..) ----4.15.9.xx（2014年6月份发行的ES企业92版(带有sql标准分页语法）)
                //6.1.1 也就是2012年发行的es企业88版
                sql = MakeSql(selectPart, fromPart, wherePart, null, hasDistinct: hasDistinct);
                // This path is taken only for MSSQL with dbVer at least 611 and a non-blank
                // orderPart. The inner query is built without order by, because the ordering goes
                // into ROW_NUMBER or is appended before OFFSET.
                sbSql.Remove(0, sbSql.Length);
                // dbVer below 706, or notUseOffset, uses ROW_NUMBER over the ordering with a
                // row-number range; otherwise OFFSET/FETCH is used.
                if (dbVer < 706 || notUseOffset)
                {
                    sbSql.Append("SELECT * FROM  (SELECT ROW_NUMBER() OVER (ORDER BY " + orderPart + " ) _rowNum,* FROM  (");
                    sbSql.Append(sql);
                    // The bounds select rows (pageNo-1)*pageSize+1 through pageNo*pageSize, so
                    // pageNo 3 and pageSize 10 give _rowNum > 20 AND _rowNum <= 30.
                    sbSql.Append(") a  ) tmp_tbl_select WHERE tmp_tbl_select._rowNum > " + ((pageNo - 1) * pageSize).ToString() + " AND tmp_tbl_select._rowNum <= " + (pageSize * pageNo).ToString());
                }
                else
                {
                    //2016支持 offset fetch分页
                    sbSql.Append(sql + " ORDER BY " + orderPart);
                    // This is the same window as the ROW_NUMBER form: pageNo 3 with pageSize 10
                    // becomes offset 20 row fetch next 10 rows only.
                    sbSql.Append(" offset " + ((pageNo - 1) * pageSize).ToString() + " row fetch next " + pageSize.ToString() + " rows only");
                }
                selectList.Add(sbSql.ToString());
            }
            else
            {
                //自定义编号

                bool qa2b = false;
                // Fallback numbering through a #qry temp table. With an order, pages in the second
                // half are read from the end with the order reversed, which keeps the TOP n
                // smaller. With an empty orderPart, the forward path is always used.
                if (orderPart != "")
                {
                    // Example: pcount 3 gives ceiling(1.5) = 2, so pages 2 and 3 take the reversed
                    // path and page 1 the forward one.
                    qa2b = (pageNo >= Math.Ceiling((decimal)pcount / 2));
                }
                int tRc = 0;
                if (qa2b)
                {
                    // tRc counts the rows from the first row of the requested page to the end.
                    // With rc 23 and pageSize 10, page 3 gives tRc 3 and page 2 gives tRc 13, so
                    // the reversed TOP tRc ends exactly at the start of the page.
                    tRc = rc - (pageNo - 1) * pageSize;
                    //SELECT * FROM (SELECT TOP 5 rcid FROM ES_RepCase ORDER BY rcid) a ORDER BY rcid DESC
                    sql = MakeSql(selectPart, fromPart, wherePart, orderPart, true, hasDistinct: hasDistinct, topNum: tRc);
                    sbSql.Remove(0, sbSql.Length);
                    // identity(int,1,1) numbers the copied rows in #qry. This statement must run
                    // before the read that follows, since that read selects from #qry.
                    sbSql.Append("select identity(int,1,1) as _rowNum, a.* into #qry from (");
                    sbSql.Append(sql);
                    sbSql.Append(") a");
                    selectList.Add(sbSql.ToString());
                    // Rows numbered above tRc-pageSize form the requested page, and descending
                    // _rowNum restores the original order. For page 2 above, tRc 13 keeps _rowNum
                    // 4..13; for page 3, tRc 3 gives _rowNum > -7, which keeps all 3 rows.
                    sql = MakeSql("*", "#qry", "_rowNum>" + (tRc - pageSize).ToString(), "_rowNum desc");
                    selectList.Add(sql);

                }
                else
                {
                    // Forward path: TOP pageNo*pageSize rows in the normal order, so page 1 with
                    // pageSize 10 copies 10 rows.
                    tRc = pageNo * pageSize;
                    //SELECT * FROM (SELECT TOP 5 rcid FROM ES_RepCase ORDER BY rcid desc) a ORDER BY rcid
                    sql = MakeSql(selectPart, fromPart, wherePart, orderPart, hasDistinct: hasDistinct, topNum: tRc);
                    sbSql.Remove(0, sbSql.Length);
                    sbSql.Append("select identity(int,1,1) as _rowNum, a.* into #qry from (");
                    sbSql.Append(sql);
                    sbSql.Append(") a");
                    selectList.Add(sbSql.ToString());
                    // Keeps the rows numbered after the earlier pages, which are the last pageSize
                    // rows copied, in ascending order.
                    sql = MakeSql("*", "#qry", "_rowNum>" + ((pageNo - 1) * pageSize).ToString(), "_rowNum");
                    selectList.Add(sql);
                }

            }
        }

        // A single statement runs as is, with pars attached.
        if (selectList.Count == 1)
        {
            res = dba.CommitQuery(selectList[0], pars, doScriptLog: true);
        }
        else
        {
            // Statements run in list order. Every one but the last goes through ExecSql (which
            // creates #qry), and the last goes through CommitQuery, whose result is returned. Each
            // one first gets named tokens for its ? marks and then has parameter values
            // substituted by dba.MakeSql.
            for (int i = 0; i < selectList.Count; i++)
            {
                sql = selectList[i];
                sql = _Ask2ParaName(sql, pars);
                dba.MakeSql(ref sql, pars);//顺带着把筛选条件替换掉
                if (i == selectList.Count - 1)
                {
                    res = dba.CommitQuery(sql, pars, doScriptLog: true);
                }
                else
                {
                    dba.ExecSql(ref sql, pars);
                }
            }
        }


        return res;

    }


    /// <summary>
    /// 获取分页数据（2017 returen sql 标准）
    /// 默认的方法存在添加附件sql后数据串行的情况（因为临时表问题；
    /// 优化过程，拼接成大sql，分析其中的selectPart，临时表,selects的字段列表，并附件_rcid到to临时表（ConstOneRef的业务要求，无rcid会出错的）
    /// </summary>
    /// <param name="dba"></param>
    /// <param name="pageSize"></param>
    /// <param name="pageNo"></param>
    /// <param name="pageCount"></param>
    /// <param name="totalRecordCount"></param>
    /// <param name="selectPart"></param>
    /// <param name="fromPart"></param>
    /// <param name="wherePart"></param>
    /// <param name="orderPart"></param>
    /// <param name="pars"></param>
    /// <param name="hasDistinct"></param>
    /// <param name="dbVer"></param>
    /// <param name="appendSql">可以是select...from #onepagedt1这样的表达式，也可以是带参数名的表达式：
    /// select count(*) as rcn,datediff(day,repOccDate,sysNow2) as intv from ES_RepCase left join (<<sql>>) as #onepagedt1 on ES_RepCase.RcId = #onepagedt1._rcId where #onepagedt1._rcId is not null group by month(isnull(ESSWV_ESR.esr.重要,getdate()))
    /// </param>
    /// <returns></returns>
    public static IESRecordset GetOnePageForLargeRc(IDBAccessor dba, int pageSize, ref int pageNo, ref int pageCount, ref int totalRecordCount, string selectPart, string fromPart, string wherePart, string orderPart, cESParams pars, bool hasDistinct = false, int dbVer = 0, string appendSql = "")
    {
        // Follows the same counting and paging flow as GetOnePage, with special single-statement
        // plans for page 1 and the last page. When appendSql is given, procAppendSql embeds the
        // final page statement into it, so the result is whatever appendSql selects over that
        // page.
        IESRecordset res;
        string sql = "";

        if (pageSize == 0)
        {
            //不分页
            sql = MakeSql(selectPart, fromPart, wherePart, string.IsNullOrEmpty(appendSql) ? orderPart : "", hasDistinct: hasDistinct);
            // With pageSize 0, the order is dropped when appendSql is present, and procAppendSql
            // runs in no-page mode, which uses appendSql alone.
            sql = procAppendSql(sql, appendSql, dba, true, orderPart);
            res = dba.CommitQuery(sql, pars);
            totalRecordCount = (res == null) ? 0 : res.rowCount;
            return res;
        }

        string sql_count = MakeSql(selectPart, fromPart, wherePart, hasDistinct: hasDistinct);
        if (hasDistinct)
        {
            sql_count = string.Format(@"select count(*) from ({0}) a", sql_count);
        }
        else
        {
            sql_count = MakeSql("count(1)", fromPart, wherePart, hasDistinct: hasDistinct);
        }
        int rc = 0;
        res = dba.CommitQuery(sql_count, pars, null, false, false, true);
        if (res.rowCount == 0)
        {
            rc = 0;
        }
        else
        {
            rc = res.get_fieldsInt(0);
        }
        totalRecordCount = rc;

        List<string> selectList = new List<string>();
        StringBuilder sbSql = new StringBuilder();
        bool noPage = false;
        if (rc <= pageSize)
        {
            // Everything fits on one page. TOP pageSize is added, and noPage tells procAppendSql
            // to use its no-page mode.
            sql = MakeSql(selectPart, fromPart, wherePart, orderPart, hasDistinct: hasDistinct, topNum: pageSize);
            selectList.Add(sql);
            pageNo = 1;
            pageCount = rc == 0 ? 0 : 1;
            noPage = true;
 
        }
        else
        {
            int pcount = (int)Math.Ceiling((decimal)rc / pageSize);
            int tRc = 0;
            pageCount = pcount;

            // Page 1 needs no numbering, because TOP pageSize in the normal order is already the
            // page.
            if (pageNo == 1)
            {
                tRc = pageSize;
                //SELECT * FROM (SELECT TOP 5 rcid FROM ES_RepCase ORDER BY rcid) a ORDER BY rcid DESC
                sql = MakeSql(selectPart, fromPart, wherePart, orderPart, hasDistinct: hasDistinct, topNum: tRc);
                selectList.Add(sql);
            }
            else if (pageNo >= pcount && orderPart!="")
            {
                //最后一页
                if(pageNo>pcount)
                {
                    // A page number past the end is clamped to the last page and written back
                    // through ref.
                    pageNo = pcount;
                }

                // tRc is the size of the last page: rc 23, pageSize 10 and pcount 3 give 23 - 20 =
                // 3. The reversed TOP 3 picks those rows, and the outer query restores the normal
                // order.
                tRc = rc - (pcount - 1) * pageSize;
                //要先查出最后一页的记录数
                sql = MakeSql(selectPart, fromPart, wherePart, orderPart, true, hasDistinct: hasDistinct, topNum: tRc);
                sbSql.Remove(0, sbSql.Length);
                sbSql.Append("select top " + pageSize + " * from (");
                sbSql.Append(sql);
                sbSql.Append(") a");
                sbSql.Append(" order by ");
                // The outer order by works on the derived table a, so "dt." qualifiers are removed
                // from orderPart. The ordered names must be output columns of a.
                sbSql.Append(orderPart.Replace("dt.", ""));
                selectList.Add(sbSql.ToString());

            }
            else if (dba.DBMSType == DBMSTypes.MSSQL && dbVer >= 611 && !string.IsNullOrWhiteSpace(orderPart))
            {
                //记录版本大于6.1.1才可以用row_number()over(..) ----4.15.9.xx（2014年6月份发行的ES企业92版(带有sql标准分页语法）)
                //6.1.1 也就是2012年发行的es企业88版
                sql = MakeSql(selectPart, fromPart, wherePart, null, hasDistinct: hasDistinct);
                // Window path as in GetOnePage, but without the notUseOffset switch. Here the row
                // number column comes after the selected columns.
                sbSql.Remove(0, sbSql.Length);
                if (dbVer < 706)
                {
                    sbSql.Append("SELECT * FROM  (SELECT *,ROW_NUMBER() OVER (ORDER BY " + orderPart + " ) _rowNum FROM  (");
                    sbSql.Append(sql);
                    sbSql.Append(") tbl_hasrownum_  ) tmp_tbl_select WHERE tmp_tbl_select._rowNum > " + ((pageNo - 1) * pageSize).ToString() + " AND tmp_tbl_select._rowNum <= " + (pageSize * pageNo).ToString());
                }
                else
                {
                    //2016支持 offset fetch分页
                    sbSql.Append(sql + " ORDER BY " + orderPart);
                    sbSql.Append(" offset " + ((pageNo - 1) * pageSize).ToString() + " row fetch next " + pageSize.ToString() + " rows only");
                }
                selectList.Add(sbSql.ToString());
            }
            else
            {                //自定义编号

                // Fallback #qry numbering as in GetOnePage. The difference is that the read from
                // #qry also carries TOP pageSize.
                bool qa2b = false;
                if (orderPart != "")
                {
                    qa2b = (pageNo >= Math.Ceiling((decimal)pcount / 2));
                }
                tRc = 0;
                if (qa2b)
                {
                    tRc = rc - (pageNo - 1) * pageSize;
                    //SELECT * FROM (SELECT TOP 5 rcid FROM ES_RepCase ORDER BY rcid) a ORDER BY rcid DESC
                    sql = MakeSql(selectPart, fromPart, wherePart, orderPart, true, hasDistinct: hasDistinct, topNum: tRc);
                    sbSql.Remove(0, sbSql.Length);
                    sbSql.Append("select identity(int,1,1) as _rowNum, a.* into #qry from (");
                    sbSql.Append(sql);
                    sbSql.Append(") a");
                    selectList.Add(sbSql.ToString());
                    // "top N *" is passed as the select list, so the read from #qry returns at
                    // most pageSize rows.
                    sql = MakeSql("top " + pageSize + " *", "#qry", "_rowNum>" + (tRc - pageSize).ToString(), "_rowNum desc");
                    selectList.Add(sql);

                }
                else
                {
                    tRc = pageNo * pageSize;
                    //SELECT * FROM (SELECT TOP 5 rcid FROM ES_RepCase ORDER BY rcid desc) a ORDER BY rcid
                    sql = MakeSql(selectPart, fromPart, wherePart, orderPart, hasDistinct: hasDistinct, topNum: tRc);
                    sbSql.Remove(0, sbSql.Length);
                    sbSql.Append("select identity(int,1,1) as _rowNum, a.* into #qry from (");
                    sbSql.Append(sql);
                    sbSql.Append(") a");
                    selectList.Add(sbSql.ToString());
                    sql = MakeSql("top " + pageSize + " *", "#qry", "_rowNum>" + ((pageNo - 1) * pageSize).ToString(), "_rowNum");
                    selectList.Add(sql);
                }

            }
        }

        if (selectList.Count == 1)
        {
            sql = selectList[0];
            // When appendSql will wrap this statement, its ? marks are renamed and their values
            // substituted here first. procAppendSql may copy the statement text into a temp table
            // through ExecSql with no parameters.
            if (!string.IsNullOrEmpty(appendSql))
            {
                sql = _Ask2ParaName(sql, pars);
                dba.MakeSql(ref sql, pars);//顺带着把筛选条件替换掉
            }
            sql = procAppendSql(sql, appendSql, dba, noPage, orderPart);

            res = dba.CommitQuery(sql, pars,doScriptLog: true);
        }
        else
        {
            for (int i = 0; i < selectList.Count; i++)
            {
                sql = selectList[i];
                sql = _Ask2ParaName(sql, pars);
                dba.MakeSql(ref sql, pars);//顺带着把筛选条件替换掉
                if (i == selectList.Count - 1)
                {
                    // Only the final page read is wrapped by appendSql. noPage is false here,
                    // because a multi-statement plan is only built when paging.
                    sql = procAppendSql(sql, appendSql, dba, noPage, orderPart);

                    res = dba.CommitQuery(sql, pars, doScriptLog: true);
                }
                else
                {
                    dba.ExecSql(ref sql, pars);
                }
            }
        }


        return res;

    }


    /// <summary>
    /// Combines the page statement with appendSql in one of three ways. No-page mode ignores sql
    /// and uses appendSql with its join on &lt;&lt;sql&gt;&gt; removed. A single
    /// &lt;&lt;sql&gt;&gt; marker is replaced by the statement text. Several markers make the
    /// page's _rcId values go into the #onpagedt_rc temp table, and each "(&lt;&lt;sql&gt;&gt;)"
    /// then refers to that table.
    /// </summary>
    private static string procAppendSql(string sql, string appendSql, IDBAccessor dba, bool noPage, string orderPart)
    {
        if (string.IsNullOrEmpty(appendSql))
        {
            return sql;
        }
        string m_sql = sql;
        if (noPage)
        {
            m_sql = appendSql;
            // Both removals are exact, case-sensitive text matches against appendSql.
            m_sql = m_sql.Replace(", (<<sql>>) as #onepagedt1", "");
            m_sql = m_sql.Replace(" and ES_RepCase.RcId=#onepagedt1._rcId", "");
        }
        else if (Regex.Matches(appendSql, @"\<\<sql\>\>").Count <= 1)//不会超过一个吧？
        {
            //只允许出现一次sql的处理
            m_sql = appendSql.Replace("<<sql>>", m_sql);
        }
        else
        {
            //复杂额外表达式的处理
            //hasDistinct,去掉distinct，直接copy到临时表
            #region 复杂额外表达式的处理
            //允许附加表达式出现多次<<sql>>(但请放心不会超过()括号数的深度
            //要放到stb_temp 临时表

            //处理from之后的select内容

            int whereIdx = sql.ToLower().IndexOf(" from ");
            // Finds the outer from of sql. Starting at the first " from ", while a "(select"
            // appears before the current position, the search moves on to the next " from ".
            // Example: "select a,(select x from t2) b from t1" first stops inside the subquery,
            // then moves to the from before t1.
            int findIdx = sql.ToLower().IndexOf("(select", 5);
            int findend = -1;
            while (findIdx > 0 && findIdx < whereIdx)
            {
                findend = sql.ToLower().IndexOf(" from ", whereIdx + 6);
                findIdx = sql.ToLower().IndexOf("(select", whereIdx + 6);
                //查找()起始和匹配的右括号，先不这么做了，直接写死；
                whereIdx = findend;
            }

            // FromPart actually holds the select clause, meaning everything before the outer from.
            // sSelect keeps a full copy for the alias search below.
            string FromPart = sql.Substring(0, whereIdx);
            // Two fixed _rcId alias texts are recognized in the select clause, and each picks the
            // expression that supplies _rcId to the temp table. If neither is found, a [_rcId]
            // column is assumed.
            bool isSdtExcel = FromPart.IndexOf("dt.[ExcelServerRcId] as [_rcId]") > 0;
            bool isRepCaseTTC = FromPart.IndexOf(",rep.rcId as _rcId") > 0;//特例处理sdtw01000182TTC时共用es标准的分页功能需给唯一rcid
            string sSelect = FromPart;
            // Only a TOP prefix is carried over, so the temp table gets the same number of rows.
            // Example: "select top 30 [a],..." keeps "select top 30", while anything else starts
            // from a bare "select".
            if (FromPart.StartsWith("select top "))
            {
                int pos = FromPart.IndexOf(" ", ("select top ").Length);
                FromPart = FromPart.Substring(0, pos);
            }
            else
            {
                FromPart = "select";
            }

            //把生成临时表的语句放到分页临时表的前面
            string sfrom = FromPart + " " + (isSdtExcel ? "dt.[ExcelServerRcId] as [_rcId]" : isRepCaseTTC ? "rep.rcId as _rcId" : "[_rcId]");

            // For the first alias form, order columns are copied into the temp table as well. Each
            // order item loses a trailing asc/desc and is wrapped in brackets, and [_rcid] is
            // skipped because it is already selected.
            if (isSdtExcel && !string.IsNullOrEmpty(orderPart))
            {
                string[] flds = orderPart.Split(',');
                foreach (string m_item in flds)
                {
                    string sOrderItem = m_item;
                    if (sOrderItem.ToLower().EndsWith(" asc"))
                    {
                        sOrderItem = sOrderItem.Remove(sOrderItem.Length - 4);
                    }
                    else if (sOrderItem.ToLower().EndsWith(" desc"))
                    {
                        sOrderItem = sOrderItem.Remove(sOrderItem.Length - 5);
                    }
                    if (!sOrderItem.StartsWith("["))
                    {
                        sOrderItem = "[" + sOrderItem + "]";
                    }
                    if (string.Equals(sOrderItem, "[_rcid]", StringComparison.OrdinalIgnoreCase))
                    {
                        continue;
                    }
                    //"xxx as [esr_type]"
                    string[] ss = sSelect.Split(new string[] { " as " + sOrderItem }, StringSplitOptions.RemoveEmptyEntries);
                    // A split into more than one piece means "as [item]" occurs in the select
                    // clause, and ss[0] ends with the expression aliased to it.
                    if (ss.Length > 1)
                    {
                        // The expression is taken after the last comma, or after the last space
                        // when there is none. Example: the select clause "select dt.[a] as
                        // [_rcId],t.[b] as [b]" with item [b] yields "t.[b]", which is added as
                        // ",t.[b] as [b]".
                        int pos = ss[0].LastIndexOf(',');
                        if (pos < 0)
                        {
                            pos = ss[0].LastIndexOf(' ');
                        }
                        if (pos > 1)
                        {
                            string myf = ss[0].Substring(pos + 1);
                            // An expression that is exactly dt.[item] is not added again.
                            if (string.CompareOrdinal(myf, "dt." + sOrderItem) != 0)
                            {
                                myf = myf + " as " + sOrderItem;
                                sfrom = sfrom + "," + myf;
                            }
                        }
                    }
                }

            }


            //附加额外的临时表as alias(from临时表是由外面添加的)
            sfrom = sfrom + " into #onpagedt_rc ";
            // The temp-table statement is the chosen select list, then "into #onpagedt_rc", then
            // the original from/where/order text. It runs at once, before the final appendSql
            // read, and gets no parameters, so values must already be in the text.
            sfrom = sfrom + sql.Substring(whereIdx);
            dba.ExecSql(ref sfrom, null);
            // Only the parenthesized marker "(<<sql>>)" is replaced, so in this mode every marker
            // must be written that way.
            m_sql = appendSql.Replace("(<<sql>>)", "#onpagedt_rc");
            #endregion
        }

        return m_sql;

    }

    /// <summary>
    /// Reduces a comma-separated select list to output names. Items starting with [ are kept whole,
    /// and the others keep the text after " as " or stay as they are. Example: "[a], b+1 as c, d"
    /// becomes "[a],c,d".
    /// </summary>
    private static string _ClearSelectPart(string s)
    {
        string[] arr = s.Split(',');
        string it = "";
        string fld = "";
        string RS = "";
        int pos = -1;
        for (int i = 0; i < arr.Length; i++)
        {
            it = arr[i].Trim();
            if (it.StartsWith("["))
            {
                fld = it;
            }
            else
            {
                //可能是一个表达式
                fld = it;
                pos = it.ToLower().IndexOf(" as ");
                if (pos >= 0)
                {
                    fld = it.Substring(pos + 4);
                }
            }
            RS = RS + "," + fld;
        }
        if (RS == "")
            return "";
        return RS.Substring(1);
    }

    /// <summary>
    /// 把sql中的?变成带参数名的
    /// </summary>
    /// <param name="sql"></param>
    /// <param name="pars"></param>
    /// <returns></returns>
    private static string _Ask2ParaName(string sql, cESParams pars)
    {

        // Replaces each ? from left to right with the name of the parameter at the same index,
        // wrapped in <> unless it already starts with <. Example: "a=? and b=?" with names "@x"
        // and "<y>" becomes "a=<@x> and b=<y>". pars must hold at least as many parameters as
        // there are ? marks, and text without ? comes back unchanged.
        string S = sql;
        int pIndex = 0;
        StringBuilder SB = new StringBuilder();
        int pos = S.IndexOf('?');
        if (pos < 0)
            return S;
        while (pos >= 0)
        {
            SB.Append(S.Substring(0, pos));
            string sName = pars.get_name(pIndex).Trim();
            if (sName.Substring(0, 1) != "<")
            {
                sName = "<" + sName + ">";
            }
            SB.Append(sName);
            // Work continues on the text after the consumed ?, so the next IndexOf finds the
            // following mark while pIndex moves to the next parameter.
            S = S.Substring(pos + 1);
            pos = S.IndexOf('?');
            pIndex++;
        }
        SB.Append(S);
        return SB.ToString();
    }
    #endregion

    #region 带参数与不带参数时的sql处理(仿照ESMiid数据操作接口接口)

    /// <summary>
    ///  主要是替换成支持MS2005 2008及oracle的sql
    /// </summary>
    /// <param name="sql"></param>
    /// <param name="paras"></param>
    /// <param name="dbms"></param>
    /// <param name="dsName">数据库连接查询的前序比如MS SQL Server形式的查询，数据源需要加前缀数据源名.数据库名.怕public.</param>
    /// <returns></returns>
    public static string MakeSql(string sql, cESParams paras, DBMSTypes dbms = DBMSTypes.MSSQL, string dsName = "")
    {
        // Turns named parameter tokens into literals by plain text replacement. For MSSQL with no
        // parameters there is nothing to do. For Oracle, the statement is still wrapped in
        // openquery even when there are no parameters.
        if (paras.count == 0 && dbms == DBMSTypes.MSSQL)
        {
            //不需要转换可以直接return了
            return sql;
        }

        string s = sql;


        //会自动把查询条件日期类型的数据加查询的时间
        System.Globalization.DateTimeFormatInfo myDTFI = new System.Globalization.DateTimeFormatInfo();
        // Fixes the time separator so the formatted date-time texts always use ':'.
        myDTFI.TimeSeparator = ":";

        string SParamName = "";
        string SParamValue = "";
        string sVal = "";
        for (int i = 0; i < paras.count; i++)
        {
            SParamName = paras.get_name(i);
            // Values are read from row 0 of the parameter set. SParamValue is the text form, used
            // by the string case.
            SParamValue = paras.get_ValText(0, i);
            // Plain-text parameters are inserted verbatim without quotes, so they can carry
            // server-side expressions.
            if (paras.itemPlainText(i))
            {
                //添加明文字符串（可用于拼接服务器上的函数）
                sVal = paras.get_ValText(0, i);
            }
            else
            {
                switch (paras.itemDataType(i))
                {
                    case (int)ESDataTypes.dtINT:
                        int iVal = paras.get_ValInt(0, i);
                        sVal = iVal.ToString();
                        break;
                    case (int)ESDataTypes.dfREAL:
                        double dVal = paras.get_ValDouble(0, i);
                        sVal = dVal.ToString();
                        break;
                    case (int)ESDataTypes.dtDATE:
                        DateTime dtVal = paras.get_ValDate(0, i);
                        sVal = "''";
                        // A date at or before the threshold checked here, with no time part,
                        // counts as empty and becomes ''. Other dates become cast(... as datetime)
                        // on MSSQL and to_date on Oracle, while any other dbms keeps ''.
                        if (dtVal <= new DateTime(1900, 1, 1) && dtVal.Hour <= 0 && dtVal.Minute <= 0 && dtVal.Second <= 0)
                        {
                            //sVal的默认值 就是个''
                        }
                        else
                        {
                            if (dbms == DBMSTypes.MSSQL)
                            {
                                sVal = string.Format("cast('{0}' as datetime)", dtVal.ToString("yyyy-MM-dd HH:mm:ss", myDTFI));
                            }
                            if (DBHelper.IsOracle(dbms))
                            {
                                sVal = string.Format("to_date('{0}','yyyy/mm/dd hh24:mi:ss')", dtVal.ToString("yyyy-MM-dd HH:mm:ss", myDTFI));
                            }
                        }
                        break;
                    default:
                        sVal = "''";
                        if (!string.IsNullOrEmpty(SParamValue))
                        {
                            // Other types become quoted strings with embedded quotes doubled,
                            // N-prefixed on MSSQL. Example: O'Neil becomes N'O''Neil', and an
                            // empty value becomes ''.
                            sVal = string.Format("{0}'{1}'", dbms == DBMSTypes.MSSQL ? "N" : "", _insteadQuotes(SParamValue));
                        }
                        break;

                }

            }
            // Every occurrence of the name is replaced, one parameter after another in index
            // order.
            s = s.Replace(SParamName, sVal);

        }
        // For Oracle, the finished statement is quoted as a whole and sent through openquery on
        // dsName. Doubling its quotes first keeps the literals built above intact inside the outer
        // quoted text.
        if (DBHelper.IsOracle(dbms))
        {
            //替换单引号
            s = _insteadQuotes(s);
            s = string.Format("select * from openquery({0},'{1}')", dsName, s);
        }

        return s;

    }



    internal static string _insteadQuotes(string s)
    {
        //替换成两个单引号
        return s.Replace("'", "''");
    }
    #endregion


    #endregion

    #region 特定功能的sql语句

    #region 筛选器相关的函数

    /// <summary>
    /// 获取某个实际数据分页的sql
    /// </summary>
    /// <param name="sql"></param>
    /// <param name="pageSize">0表示不分页获取</param>
    /// <param name="pageNo"></param>
    /// <param name="rowCount"></param>
    /// <param name="notLogLastActTime">是否写入上次活动时间(系统公用参数)</param>
    /// <returns></returns>
    public static IESRecordset getPageData(IDBAccessor dba,string sql
        , int pageSize, int pageNo, ref int rowCount, int dbVersion
        ,bool notLogLastActTime = false, bool notUseOffset = false)
    {
        // With pageSize 0, sql runs unchanged and rowCount is its row count. Otherwise sql is
        // split into parts and paged by GetOnePage. pageNo is a local copy, so the caller never
        // sees GetOnePage's page reset, and the page count is discarded.
        IESRecordset res=null;
        // The parameter set is empty, so sql must already contain its values.
        cESParams pars = new cESParams() ;
        if (pageSize == 0)
        {
            //不分页
            res = dba.CommitQuery(sql, pars,doScriptLog: !notLogLastActTime);
            rowCount = res.rowCount;
        }
        else
        {
            string orderPart = "";
            string selectPart = "";
            string fromPart = "";
            string wherePart = "";
            int pCount = 0;
            bool hasDistinct = false;
            // The split parts go to GetOnePage with the empty pars. A distinct found here is
            // passed on so that the count wraps the distinct select.
            _decomposeSql(sql, ref selectPart, ref fromPart, ref wherePart, ref orderPart, ref hasDistinct);
            //notUseOffset 为了支持sql标准分页做的兼容调整
            res = GetOnePage(dba, pageSize, ref pageNo, ref pCount, ref rowCount, selectPart, fromPart, wherePart,  orderPart, pars, dbVersion,hasDistinct, notUseOffset:notUseOffset);
        }
        return res;
    }

    /// <summary>
    /// 把完整的sql拆成selectpart,fromPart,wherePart,OrderPart
    /// </summary>
    /// <param name="sql"></param>
    /// <param name="selectPart"></param>
    /// <param name="fromPart"></param>
    /// <param name="wherePart"></param>
    /// <param name="orderPart"></param>
    /// <param name="hasDistinct"></param>
    private static void _decomposeSql(string sql, ref string selectPart, ref string fromPart, ref string wherePart, ref string orderPart, ref bool hasDistinct)
    {
        //可能会有子查询以及 "order by  top 100 percent"的情况怕是破解掉？
        string s = sql;
        // Peels clauses off the end: first " order by ", then " where ", then " from ", each at
        // its first case-insensitive occurrence. Example: "select distinct a,b from t where x=1
        // order by a" gives orderPart "a", wherePart "x=1", fromPart "t", selectPart "a,b" and
        // hasDistinct true. Parts that are not found keep the values passed in.
        int idx = -1;
        idx = s.IndexOf(" order by ", StringComparison.OrdinalIgnoreCase);
        if (idx >= 0)
        {
            orderPart = s.Substring(idx + " order by ".Length);
            s = s.Substring(0, idx);
        }

        idx = s.IndexOf(" where ", StringComparison.OrdinalIgnoreCase);
        if (idx >= 0)
        {
            wherePart = s.Substring(idx + " where ".Length);
            s = s.Substring(0, idx);
        }

        idx = s.IndexOf(" from ", StringComparison.OrdinalIgnoreCase);
        if (idx >= 0)
        {
            fromPart = s.Substring(idx + " from ".Length);
            s = s.Substring(0, idx);
        }

        // distinct is searched for anywhere in the remaining select clause, but the cut uses the
        // fixed length of "select distinct ". The statement must therefore begin with exactly that
        // text, with single spaces.
        idx = s.IndexOf(" distinct ", StringComparison.OrdinalIgnoreCase);
        if (idx >= 0)
        {
            hasDistinct = true;
            selectPart = s.Substring("select distinct ".Length);
            return;
        }

        hasDistinct = false;
        selectPart = s.Substring("select ".Length);
        return;
    }
    #endregion

    #region 列属性相关的函数

    /// <summary>
    /// 处理逗号分隔一系列olumn名称的[]方式
    /// </summary>
    /// <param name="list"></param>
    /// <param name="splitChar"></param>
    /// <param name="dbms"></param>
    /// <returns></returns>
    public static string AddSquareBrackets(string list, char splitChar , DBMSTypes dbms = DBMSTypes.MSSQL)
    {
        // Splits by splitChar and brackets each name. Pubfunc.f_appItemToList joins the results
        // with commas whatever splitChar was, and null or empty input gives "".
        if (string.IsNullOrEmpty(list))
        {
            return "";
        }
        string RS = "";
        string[] arr = list.Split(splitChar);
        foreach (string it in arr)
        {
            Pubfunc.f_appItemToList(AddSquareBrackets(it, dbms), ref RS, ",");
        }
        return RS;
    }

    /// <summary>
    /// Quotes one identifier for MSSQL. Other dbms get the word back unchanged, as does a word
    /// already starting with [. Otherwise closing brackets are doubled and the word is wrapped, so
    /// a]b becomes [a]]b]. A dotted name such as t.c would become the single identifier [t.c], so
    /// table and field are bracketed separately.
    /// </summary>
    public static string AddSquareBrackets(string word, DBMSTypes dbms = DBMSTypes.MSSQL)
    {
        if (string.IsNullOrEmpty(word))
        {
            return "";
        }
        if (dbms != DBMSTypes.MSSQL)
        {
            return word;
        }
        string RS = word;

        if (!word.StartsWith("["))
        {
            RS = "[" + word.Replace("]", "]]") + "]";
        }

        return RS;
    }



    internal static string Cond2WhereExpr(CESType_DataFilterCondItem condItem, ref  cESParams arrW,
        string lineOp, DateTime  currentDate)
    {
        //根据筛选条件结构生成wehre表达式

        string RS = "";

        // The column is written as [table].[field] when a table name is set, and as [field]
        // otherwise.
        string colName = "";
        if (!string.IsNullOrEmpty(condItem.TName))
        {
            colName = AddSquareBrackets(condItem.TName) + ".";
        }
        colName=colName + AddSquareBrackets(condItem.FName);
        //[2015/11/26] 日期筛选条件后面的条件会影响前面的，处理day/week/qua/month/...
        if (condItem.BaseType == CESEnum_BaseType.esBaseTypeDate && condItem.DateValueType != CesEnum_FilterDateType.CesNoDateType)
        {
            // Date columns with a relative date type are turned into a date range by _DateValue.
            _DateValue(colName, condItem.op, condItem.DateValueType, ref arrW, ref RS, currentDate);
            return RS;
        }
        else
        {
            //非筛选器调整值的类型
            CESEnum_BaseType exeType = condItem.BaseType;
            // For a date column with no relative type, a v that does not parse as a date (after
            // removing quotes) is replaced by v1, or by "" when v1 is empty. between is exempt
            // from this.
            string v = condItem.v;
            string v1 = condItem.v1;
            string op = condItem.op;

            DateTime x;
            if (condItem.BaseType == CESEnum_BaseType.esBaseTypeDate
                && condItem.DateValueType == CesEnum_FilterDateType.CesNoDateType
                && condItem.op != "between" && !DateTime.TryParse(v.Replace("\"", ""), out x))
            {
                //非日期型条件直接给空值过来；
                v = (!string.IsNullOrEmpty(v1)) ? v1 : "";
            }
            // New tokens are numbered after the ones already in arrW. For example, with 4 entries
            // between uses <@COND_5> and <@COND_6>.
            int RsCount = arrW.count;
            string s = "";//定义常见参数字符
            string s1 = "";

            switch (op)
            {
                case "between":
                    // Both bounds are compared against the column as wrapped by _AddIsNull, so
                    // nulls act as 0 or ''.
                    colName = _AddIsNull(exeType, colName);
                    RsCount = RsCount + 2;
                    s = string.Format(@"<@COND_{0}>", RsCount - 1);
                    s1 = string.Format(@"<@COND_{0}>", RsCount);
                    RS = string.Format("{0} >= {1} and {2} <= {3}", colName, s, colName, s1);
                    DBHelper.SetCol(ref arrW, s, v, DBHelper.BaseType2DataType(exeType));
                    DBHelper.SetCol(ref arrW, s1, v1, DBHelper.BaseType2DataType(exeType));
                    break;
                case "is not null":
                    // For strings, an empty string counts as null: is not null also requires <>
                    // '', and is null also accepts = ''.
                    if (exeType == CESEnum_BaseType.esBaseTypeString)
                    {
                        RS = string.Format("{0} is not null and {0} <> ''", colName);
                    }
                    else
                    {
                        RS = string.Format("{0} is not null", colName);
                    }

                    break;
                case "is null":
                    if (exeType == CESEnum_BaseType.esBaseTypeString)
                    {
                        RS = string.Format("({0} is null or {0} = '')", colName);
                    }
                    else
                    {
                        RS = string.Format(" {0} is null", colName);
                    }
                    break;
                case "like":
                case "=":
                case "<>":
                case ">":
                case "<":
                case ">=":
                case "<=":
                    // For comparison ops, the column is wrapped by _AddIsNull and RsCount moves to
                    // the first new token number.
                    colName = _AddIsNull(exeType, colName);
                    RsCount++;
                    s = string.Format(@"<@COND_{0}>", RsCount);

                    // An empty value still becomes one token, and for like it becomes "%%" through
                    // _likeValue.
                    if (v == "")
                    {
                        if (op == "like") v = _likeValue(v);
                        RS = string.Format("{0} {1} {2}", colName, op, s);
                        DBHelper.SetCol(ref arrW, s, v, DBHelper.ConvertExpType2DataType(exeType), opString: op);
                    }
                    else if (v.StartsWith("\"") && v.EndsWith("\""))
                    {
                        // A value in double quotes is one phrase. The quotes are stripped and the
                        // inner text, spaces included, is compared as a whole.
                        v = v.Substring(1, v.Length - 2);
                        if (op == "like") v = _likeValue(v);
                        RS = string.Format("{0} {1} {2}", colName, op, s);
                        DBHelper.SetCol(ref arrW, s, v, DBHelper.ConvertExpType2DataType(exeType), opString: op);
                    }
                    else
                    {
                        //切割空格作为多个条件
                        Match m1 = r.Match(v);
                        string[] spiliter;
                        // Otherwise the value is split into alternatives. It splits on the fixed
                        // separator text when that text appears or when v holds a date-time
                        // matched by r, whose inner space would break a space split; otherwise it
                        // splits on single spaces.
                        if ((v.IndexOf("|*1+|-0|") >= 0) || m1.Success)
                        {
                            spiliter = v.Split(new string[] { "|*1+|-0|" }, StringSplitOptions.None);
                        }
                        else
                        {
                            spiliter = v.Split(' ');
                        }
                        string t = "";
                        // With more than one piece, the comparisons are joined by lineOp and
                        // wrapped in parentheses. Example: v "a b", op "=", lineOp " or " and
                        // arrW.count 2 give "(c = <@COND_3> or c = <@COND_4>)", where c is the
                        // wrapped column. lineOp goes in as given, so it must carry its own
                        // spaces. Consecutive spaces in v yield empty pieces, each with its own
                        // token.
                        if (spiliter.Length > 1)
                        {
                            RS = RS + "(";
                        }
                        for (int i = 0; i < spiliter.Length; i++)
                        {
                            t = spiliter[i];
                            if (op == "like")
                                t = _likeValue(t);
                            // Tokens run upward from RsCount, which was already raised by one, so
                            // the first piece uses the number reserved above.
                            s = string.Format("<@COND_{0}>", RsCount + i);
                            if (i > 0)
                                RS += lineOp;
                            RS += string.Format("{0} {1} {2}", colName, op, s);
                            DBHelper.SetCol(ref arrW, s, t, DBHelper.ConvertExpType2DataType(exeType), opString: op);
                        }
                        if (spiliter.Length > 1)
                        {
                            RS = RS + ")";
                        }
                    }
                    break;
                case "repeat"://重复病例的查询：
                    // repeat matches rows whose field value occurs more than once in TRealName. It
                    // uses a correlated exists subquery over that table, aliased t_repeat, grouped
                    // by the field with count > 1 and linked to the outer row through TName.
                    // Without TRealName the fragment is empty, and no tokens are added either way.
                    if (!string.IsNullOrEmpty(condItem.TRealName))
                    {
                        //查子查询
                        //SELECT DISTINCT condItem.FName
                        //FROM condTbl t1
                        //WHERE condItem.FName is not null and condItem.FName <> '' AND EXISTS(
                        //          SELECT 1
                        //          FROM condTbl t_repeat
                        //          WHERE t_repeat.WWW = t1.WWW
                        //          group by t_repeat.WWW 
                        //          HAVING COUNT(t_repeat.WWW)>1
                        //          )
                        //但是condTbl会被连表赋名；成ES_RepCase as otherTableName这样的表达式，非repcase表就没结果啦
                        if (exeType == CESEnum_BaseType.esBaseTypeString)
                        {
                            // Strings also exclude '', so empty values are not counted as repeats.
                            s1 = @"{1}.{2} is not null and {1}.{2} <> ''";
                        }
                        else
                        {
                            s1 = @"{1}.{2} is not null";
                        }
                        RS = @"exists (select 1 from {0} {1} where " + s1 + " and {3}.{2}={1}.{2} group by {1}.{2} having count({1}.{2}) > 1)";
                        RS = string.Format(RS, AddSquareBrackets(condItem.TRealName), "t_repeat", AddSquareBrackets(condItem.FName), AddSquareBrackets(condItem.TName));
                    }
                    break;
            }

        }

        return RS;
    }

    /// <summary>
    /// 生成基于时间的筛选器
    /// </summary>
    /// <param name="dateType"></param>
    /// <param name="arrW"></param>
    /// <param name="col"></param>
    /// <param name="currentDate">调用者中上传的时间</param>
    private static void _DateValue(string fName, string op, CesEnum_FilterDateType dateType, ref cESParams arrW,
        ref string col, DateTime currentDate)
    {
        //今日：代表的时间范围是今日的0时0分0秒到23时59分59秒；
        //昨日：代表的时间范围是昨日的0时0分0秒到23时59分59秒；
        //本周：代表的时间范围是这一周的星期一0时0分0秒到星期日23时59分59秒；
        //本月：代表的时间范围是这一月的1号0时0分0秒到月底23时59分59秒；（亲，注意是本月，不是上月或下月）
        //本季：代表的时间范围是这一季度第1天0时0分0秒到季度最后1天的23时59分59秒；（亲，注意是本季，不是上季或下季）-------1-3;4-6;7-9;10-12
        //本年：代表的时间范围是这一年的1月1号0时0分0秒到年底12月31号的23时59分59秒；（亲，注意是本年，不是去年或明年）

        DateTime Today = currentDate;
        // Computes a half-open range [beginTime, endTime) for the date type, then writes a
        // comparison with one or two date tokens into col. The day-based ranges (today, yesterday,
        // tomorrow, week) start from currentDate including its time of day, so a midnight value
        // gives whole days. Month, quarter and year are built from date parts, and an unknown type
        // leaves both ends at currentDate.
        DateTime beginTime = Today;
        DateTime endTime = Today;
        int season;

        switch (dateType)
        {
            case CesEnum_FilterDateType.CesToday:
                beginTime = Today;
                endTime = beginTime.AddDays(1);
                break;
            case CesEnum_FilterDateType.CesYesterday:
                endTime = Today;
                beginTime = endTime.AddDays(-1);
                break;
            case CesEnum_FilterDateType.CesWeek:
                // The week starts on Monday: (DayOfWeek+6)%7 is the number of days since Monday,
                // so Wednesday (3) gives 2 and Sunday (0) gives 6.
                beginTime = Today.AddDays(-(((int)(Today.DayOfWeek) + 6) % 7));
                endTime = beginTime.AddDays(7);
                break;
            case CesEnum_FilterDateType.CesMonth:
                beginTime = new DateTime(Today.Year, Today.Month, 1);
                endTime = beginTime.AddMonths(1);
                break;
            case CesEnum_FilterDateType.CesQuarter:
                // The quarter index 0..3 comes from the month. August gives 2, so the range runs
                // from 1 July to 1 October, and quarter 3 ends on 1 January of the next year.
                season = (Today.Month - 1) / 3;
                beginTime = new DateTime(Today.Year, season * 3 + 1, 1);
                if (season == 3)
                {
                    endTime = new DateTime(Today.Year + 1, 1, 1);
                }
                else
                {
                    endTime = new DateTime(Today.Year, (season + 1) * 3 + 1, 1);
                }
                break;
            case CesEnum_FilterDateType.CesYear:
                beginTime = new DateTime(Today.Year, 1, 1);
                endTime = new DateTime(Today.Year + 1, 1, 1);
                break;
            case CesEnum_FilterDateType.CesTomorrow:
                beginTime = Today.AddDays(1);
                endTime = beginTime.AddDays(1);
                break;
            default:
                break;
        }
        // Token numbers continue from arrW.count, as in Cond2WhereExpr.
        int rsCount = arrW.count;

        string s = "";//定义常见参数字符
        string s1 = "";
        // Each op maps the period onto a range test: = means inside it, >= from its start, > from
        // its end, <= before its end, < before its start and <> outside it. An op not listed
        // leaves col as passed in.
        switch (op)
        {
            case "=":
                rsCount = rsCount + 2;
                s = string.Format(@"<@COND_{0}>", rsCount - 1);
                s1 = string.Format(@"<@COND_{0}>", rsCount);
                col = string.Format("({0} >= {1} and {0} < {2})", fName, s, s1);
                DBHelper.SetCol(ref arrW, s, beginTime, ESDataTypes.dtDATE, opString: ">=");
                DBHelper.SetCol(ref arrW, s1, endTime, ESDataTypes.dtDATE, opString: "<");
                break;
            case ">=":
                rsCount = rsCount + 1;
                s = string.Format(@"<@COND_{0}>", rsCount);
                col = string.Format("({0} >= {1})", fName, s);
                DBHelper.SetCol(ref arrW, s, beginTime, ESDataTypes.dtDATE, opString: ">=");
                break;
            case ">":
                rsCount = rsCount + 1;
                s = string.Format(@"<@COND_{0}>", rsCount);
                // > means after the period, so it tests >= against the exclusive end.
                col = string.Format("({0} >= {1})", fName, s);
                DBHelper.SetCol(ref arrW, s, endTime, ESDataTypes.dtDATE, opString: ">=");
                break;
            case "<=":
                rsCount = rsCount + 1;
                s = string.Format(@"<@COND_{0}>", rsCount);
                col = string.Format("({0} < {1})", fName, s);
                DBHelper.SetCol(ref arrW, s, endTime, ESDataTypes.dtDATE, opString: "<");
                break;
            case "<":
                rsCount = rsCount + 1;
                s = string.Format(@"<@COND_{0}>", rsCount);
                col = string.Format("({0} < {1})", fName, s);
                DBHelper.SetCol(ref arrW, s, beginTime, ESDataTypes.dtDATE, opString: "<");
                break;
            case "<>":
                rsCount = rsCount + 2;
                s = string.Format(@"<@COND_{0}>", rsCount - 1);
                s1 = string.Format(@"<@COND_{0}>", rsCount);
                col = string.Format("({0} < {1} or {0} >= {2})", fName, s, s1);
                DBHelper.SetCol(ref arrW, s, beginTime, ESDataTypes.dtDATE, opString: "<");
                DBHelper.SetCol(ref arrW, s1, endTime, ESDataTypes.dtDATE, opString: ">=");
                break;
        }
        return;

    }

    /// <summary>
    /// 把字段前后的空sql语法遍？防止迁移server后空值排序问题
    /// </summary>
    /// <param name="iType"></param>
    /// <param name="txt"></param>
    /// <param name="useIsNull"></param>
    /// <returns></returns>
    private static string _AddIsNull(CESEnum_BaseType iType, string txt, bool useIsNull = true)
    {
        // Wraps a column in isnull so that nulls compare as a value: 0 for numbers and '' for
        // string and ntext columns. String and ntext columns whose name ends with ".rcid" (checked
        // only when the name is longer than 5 characters) are left as they are. Other types, and
        // useIsNull false, return the text unchanged.
        if (!useIsNull)
        {
            return txt;
        }
        bool isRcidField = false;
        if (txt.Length > 5)
        {
            isRcidField = txt.EndsWith(".rcid", StringComparison.OrdinalIgnoreCase);
        }
        string sqlRS = txt;
        switch (iType)
        {
            case CESEnum_BaseType.esBaseTypeNum:
                sqlRS = string.Format("isnull({0},0)", txt);
                break;
            case CESEnum_BaseType.esBaseTypeString:
            case CESEnum_BaseType.esBaseTypeNText:
                if (!isRcidField)
                {
                    sqlRS = string.Format("isnull({0},'')", txt);
                }
                break;
        }
        return sqlRS;
    }

    /// <summary>
    /// Adds % on both sides only when neither end already has one. Example: ab becomes %ab%, while
    /// ab% and %ab stay as they are.
    /// </summary>
    private static string _likeValue(string v)
    {
        string s = v;
        //子字段 没有百分号的情况下前后自动加上％
        if (!v.StartsWith("%") && !v.EndsWith("%"))
        {
            s = "%" + v + "%";
        }
        return s;
    }

    #endregion

    #region 一些基础功能函数

    /// <summary>
    /// Returns the SQL text for a server date function. On MSSQL this is getdate(), or
    /// convert(...,120) for a date-only text; on OracleSql it is sysdate from dual for both. Any
    /// other dbms or function yields "".
    /// </summary>
    public static string dbFuncSpec(CESEnum_dbFunc funcName,  DBMSTypes dbms = DBMSTypes.MSSQL)
    {
        string sql = "";

        switch (funcName)
        {
            case CESEnum_dbFunc.dbfSysDateTime:
                switch (dbms)
                {
                    case DBMSTypes.MSSQL:
                        sql = "getdate()";
                        break;
                    case DBMSTypes.OracleSql:
                        sql = "(select sysdate from dual)";
                        break;
                }
                break;
            case CESEnum_dbFunc.dbfSysDate:
                switch (dbms)
                {
                    case DBMSTypes.MSSQL:
                        sql = "convert(nvarchar(10),getdate(),120)";
                        break;
                    case DBMSTypes.OracleSql:
                        sql = "(select sysdate from dual)";
                        break;
                }
                break;
        }

        return sql;
    }

    public static string SysFldName(CESEnum_SysFld fldName)
    {
        string RS = "";
        // A missing key gives "" instead of throwing.
        if(!sysFldName.TryGetValue(fldName, out RS))
        {
            RS = "";
        }
        return RS;
    }

    /// <summary>
    /// Builds a like condition on fldName, with values inlined by MakeSql. Surrounding % are
    /// trimmed, and double-quoted text is one phrase. Otherwise each space-separated word must
    /// match, joined with and and wrapped in parentheses; for example "foo bar" gives (fldName like
    /// &lt;likestr0&gt; and fldName like &lt;likestr1&gt;) before substitution. Input that is empty
    /// after trimming gives "".
    /// </summary>
    public static string MakeFldLike(string fldName, string likeStr, DBMSTypes dbms = DBMSTypes.MSSQL)
    {
        if (string.IsNullOrEmpty(likeStr))
        {
            return "";
        }
        string RS = "";
        cESParams pars = new cESParams();
        string aStr = likeStr;
        aStr = aStr.Trim(new char[] { '%' });
        bool isPhrase = false;
        if (aStr.StartsWith("\"") && aStr.EndsWith("\""))
        {
            isPhrase = true;
            aStr = aStr.Trim(new char[] { '"' });
        }
        aStr = aStr.Trim();
        if (string.IsNullOrEmpty(aStr))
        {
            return "";
        }
        //处理空格切分的
        string[] ss = aStr.Split(' ');
        if (isPhrase || ss.Length == 1)
        {
            aStr = "%" + aStr + "%";
            DBHelper.SetCol(ref pars, "<likestr>", aStr);
            RS = fldName + " like <likestr>";
            RS = MakeSql(RS, pars, dbms);
        }
        else
        {
            for (int i = 0; i < ss.Length; i++)
            {
                string s = ss[i].Trim();
                if (!string.IsNullOrEmpty(s))
                {
                    s = "%" + s + "%";
                    // Token names use the word index, so skipped empty words leave gaps in the
                    // numbering. The closing > keeps <likestr1> from matching inside <likestr10>.
                    DBHelper.SetCol(ref pars, "<likestr" + i + ">", s);
                    Pubfunc.f_appItemToList(fldName + " like <likestr" + i + ">", ref RS, " and ");
                }
            }
            if (!string.IsNullOrEmpty(RS))
            {
                RS = SqlHelper.MakeSql(RS, pars, dbms);
                RS = "(" + RS + ")";
            }
        }

        return RS;
    }

    #endregion
    #endregion

    #region 数据结构与常量定义

    //匹配日期字符串
    static Regex r = new Regex(@"\d\d\d\d/\d{1,2}/\d{1,2} \d{1,2}:\d{1,2}:\d{1,2}", RegexOptions.IgnoreCase);

    /// <summary>
    /// Maps system field enum values to their column names, and SysFldName reads from it.
    /// </summary>
    public static Dictionary<CESEnum_SysFld, string> sysFldName = new Dictionary<CESEnum_SysFld, string>()
    {
        //非查询条件查询字段
        { CESEnum_SysFld.sysRcId,"ExcelServerRCID"} ,
        { CESEnum_SysFld.sysWiId ,"ExcelServerWIID"} ,
        { CESEnum_SysFld.sysRn,"ExcelServerRN"} ,
        { CESEnum_SysFld.sysCn,"ExcelServerCN"} ,
        { CESEnum_SysFld.sysRc1,"ExcelServerRC1"} ,
        { CESEnum_SysFld.sysChanged ,"ExcelServerCHG"} ,
        { CESEnum_SysFld.sysRtId,"ExcelServerRTID"}
    };

    #endregion
}
