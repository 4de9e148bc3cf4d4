using System;

/// <summary>The unit a schedule repeats by.</summary>
public enum CESEnum_TimeUnit
{
    ETU_Day = 0,
    ETU_Week = 1,
    ETU_Month = 2,
    // the names of the workbench's work-item date window (Year its own)
    Day = ETU_Day, Week = ETU_Week, Month = ETU_Month, Year = 3,
    // the units a formula repeats by while a form is open
    esTimeUnit_Second = 10, esTimeUnit_Minute = 11, csSecond = esTimeUnit_Second, csMinute = esTimeUnit_Minute,
    TimeUnit_Second = esTimeUnit_Second, TimeUnit_Minute = esTimeUnit_Minute, enumTU_S = esTimeUnit_Second, enumTU_MIN = esTimeUnit_Minute
}

/// <summary>
/// When a task runs: every CycleNum days, weeks (on the days Wks marks, "1" per day from Monday)
/// or months (on MonthDay); once a day at StartTime (TimesOneDay 1) or every Interval minutes
/// (ValUnit 0) or hours (ValUnit 1) from StartTime to EndTime.
/// </summary>
public class ESSchedule
{
    public CESEnum_TimeUnit Cycle = CESEnum_TimeUnit.ETU_Day;
    public int CycleNum = 1;
    public string Wks = "0000000";
    public int MonthDay = 1;
    public int TimesOneDay = 1;
    public int Interval = 1;
    public int ValUnit;
    public DateTime StartTime = new DateTime(1899, 12, 30, 8, 0, 0);
    public DateTime EndTime = new DateTime(1899, 12, 30, 18, 0, 0);
    public int ErrNumber;
    public string ErrDescription = "";

    /// <summary>The schedule in words; "" with ErrNumber/ErrDescription when it is not valid.</summary>
    public string Description
    {
        get
        {
            ErrNumber = -1;
            if (CycleNum < 1) ErrDescription = "周期必须大于0";
            else if (Cycle == CESEnum_TimeUnit.ETU_Week && (Wks ?? "").IndexOf('1') < 0) ErrDescription = "请选择星期";
            else if (Cycle == CESEnum_TimeUnit.ETU_Month && (MonthDay < 1 || MonthDay > 31)) ErrDescription = "日期必须在1到31之间";
            else if (TimesOneDay != 1 && (Interval < 1 || EndTime.TimeOfDay < StartTime.TimeOfDay)) ErrDescription = "间隔或时间段无效";
            else ErrNumber = 0;
            if (ErrNumber != 0) return "";
            ErrDescription = "";
            string s = "每" + CycleNum + (Cycle == CESEnum_TimeUnit.ETU_Day ? "天" : Cycle == CESEnum_TimeUnit.ETU_Week ? "周" : "月");
            if (Cycle == CESEnum_TimeUnit.ETU_Week)
            {
                string days = "";
                for (int i = 0; i < 7 && i < Wks.Length; i++)
                    if (Wks[i] == '1') days += (days == "" ? "" : ",") + "一二三四五六日"[i];
                s += "(" + days + ")";
            }
            else if (Cycle == CESEnum_TimeUnit.ETU_Month) s += MonthDay + "日";
            if (TimesOneDay == 1) return s + " " + StartTime.ToString("HH:mm");
            return s + " " + StartTime.ToString("HH:mm") + "-" + EndTime.ToString("HH:mm") + " 每" + Interval + (ValUnit == 0 ? "分钟" : "小时");
        }
    }
}
