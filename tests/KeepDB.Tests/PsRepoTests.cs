using System;
using Xunit;

// The rules under the forgot-password code and the documents' batch rename.
[Collection("db")]
public class PsRepoTests
{
    // A code past its minutes is refused as expired, a different one as wrong; the right one works until the password is set.
    [Fact]
    public void VerCode_WrongExpiredAndSpentBySettingThePassword()
    {
        ESUserRepo r = new ESUserRepo();
        r.Connect(Db.State());
        string code = "";
        bool sms = true;
        CESEnum_LoginErrResult rtn = 0;
        Assert.True(r.SetVerCode("pstest", -1, ref code, ref sms), r.ErrDescription);
        Assert.False(r.VerifyCode("pstest", code, ref rtn));
        Assert.Equal(CESEnum_LoginErrResult.ERR_VERCODEEXPIRED, rtn);
        Assert.True(r.SetVerCode("pstest", 5, ref code, ref sms));
        Assert.False(r.VerifyCode("pstest", code == "000000" ? "111111" : "000000", ref rtn));
        Assert.Equal(CESEnum_LoginErrResult.ERR_VERCODEWRONG, rtn);
        Assert.True(r.VerifyCode("pstest", " " + code + " ", ref rtn));
        Assert.True(r.VerifyCode("pstest", code, ref rtn));
        Assert.True(r.ChgPwd("", "ps123", "pstest", null, true));
        Assert.False(r.VerifyCode("pstest", code, ref rtn));
    }

    // A file name is unique within its folder only; the document's own name passes.
    [Fact]
    public void DmDoc_FileNameUniqueInFolder()
    {
        ESDmDocRepo r = new ESDmDocRepo(Db.State());
        ESDmDoc doc = r.GetOne(2, false);
        Assert.False(r.CheckFileUserNameIsUnique(doc, r.GetOne(1, false).FileNameUser, false));
        Assert.True(r.CheckFileUserNameIsUnique(doc, doc.FileNameUser, false));
        Assert.True(r.CheckFileUserNameIsUnique(doc, r.GetOne(3, false).FileNameUser, false));
        Assert.False(r.CheckFileUserNameIsUnique(doc, " ", false));
    }
}
