using System;

/// <summary>Which queued SMS messages to list: to ReceiverNumber, sent from StartTime to EndTime, containing Content, in State (CESEnum_SmState).</summary>
public class cCESType_FilterSmQ
{
    public string ReceiverNumber = "";
    public DateTime StartTime = DateTime.MinValue;
    public DateTime EndTime = DateTime.MinValue;
    public string Content = "";
    public int State;
}
