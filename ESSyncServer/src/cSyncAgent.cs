using System;

/// <summary>
/// The service's work: cMsgAgent answers the sub servers, cScheAgent runs the schedule.
/// </summary>
public class cSyncAgent
{
    cMsgAgent m_oMsgAgent;
    cScheAgent m_oScheAgent;

    public void Start()
    {
        m_oMsgAgent = new cMsgAgent();
        m_oScheAgent = new cScheAgent();
    }

    public void Dispose()
    {
        if (m_oMsgAgent != null)
            m_oMsgAgent.Dispose();
        if (m_oScheAgent != null)
            m_oScheAgent.Dispose();
    }
}
