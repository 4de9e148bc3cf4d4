/*
 * Holds a description and a start and end date, both defaulting to DateTime.MinValue.
 */
using System;

public class CESType_FilterSysLog
{
    public string Desc { get; set; }

    public DateTime StartDate = DateTime.MinValue;
    public DateTime EndDate = DateTime.MinValue;

}
