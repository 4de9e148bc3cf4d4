/*
 * Start creates the message agent held in oMsgAgent; Dispose disposes it only if Start has run.
 */
namespace GalteNia
{
    using System.Runtime.ExceptionServices;
  
    public class cImAgent
    {
        private cMsgAgent oMsgAgent;


        public void Start()
        {
            oMsgAgent = new cMsgAgent();

        }

        public void Dispose()
        {
            if (oMsgAgent != null) oMsgAgent.Dispose();
        }



    }
}
