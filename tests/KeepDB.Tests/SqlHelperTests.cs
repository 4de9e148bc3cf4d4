using System.Collections.Generic;
using CLDBCommon;
using Xunit;

[Collection("db")]
public class SqlHelperTests
{
    // Rows 1..7, filter Id>1 leaves 2..7; pages of 2 ordered by Id. dbVer 0 takes the
    // select-into-#qry path (forward for early pages, reversed for late ones), 611 row_number(),
    // 706 offset/fetch.
    [Theory]
    [InlineData(0, 1, "2,3")]
    [InlineData(0, 2, "4,5")]
    [InlineData(611, 2, "4,5")]
    [InlineData(706, 3, "6,7")]
    public void GetOnePage_ReturnsTheAskedPage(int dbVer, int pageNo, string expected)
    {
        IDBAccessor dba = Db.Dba();
        try
        {
            Db.Exec(dba, "drop table if exists K1Page");
            Db.Exec(dba, "create table K1Page (Id int primary key, Name nvarchar(20))");
            for (int i = 1; i <= 7; i++)
            {
                cESParams cols = new cESParams();
                DBHelper.SetCol(ref cols, "Id", i, ESDataTypes.DB_INT);
                DBHelper.SetCol(ref cols, "Name", "n" + i);
                dba.InsertTable("K1Page", cols);
            }
            cESParams pars = new cESParams();
            DBHelper.SetCol(ref pars, "Id", 1, ESDataTypes.DB_INT);
            int pageCount = 0, total = 0;

            IESRecordset rs = SqlHelper.GetOnePage(dba, 2, ref pageNo, ref pageCount, ref total,
                "Id,Name", "K1Page", "Id>?", "Id", pars, dbVer);

            List<string> ids = new List<string>();
            for (; !rs.eof; rs.MoveNext()) ids.Add(rs.get_fieldsText("Id"));
            Assert.Equal(expected, string.Join(",", ids));
            Assert.Equal(6, total);
            Assert.Equal(3, pageCount);
        }
        finally
        {
            dba.Close();
        }
    }

    // A data source's test (frmSys_ds) with a wrong password fails, though this thread holds a
    // connection of the same server, user and database.
    [Fact]
    public void CreateDba_WrongPasswordBesideAnOpenConnectionFails()
    {
        Assert.NotNull(Db.Dba());
        CESTypeConnState st = Db.State();
        st.dbPwd = "wrong";
        Assert.Null(DBHelper.CreateDba(st));
    }
}
