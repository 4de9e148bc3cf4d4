/*
 * Plain record of one send, held in public fields with no behaviour; its string fields start
 * empty, not null.
 */
using System;
using System.Data.SqlTypes;
using CLDBCommon;
using System.Data.Common;
using System.Data.SqlClient;

public class FW
{
    public int NotifyId = 0;
    public string DB = "";
    public DateTime SendTime;
    public string TodoWis = "";
    public string DoneWis = "";
    public string DeleteWis = "";
    public CESEnum_FWSendState SendState;
    public string SendResult = "";
}
