/*
 * One shared DBAgent, created when Global is first accessed.
 */
using System.Data.SqlTypes;
using System.Runtime.CompilerServices;


public static class Global
{
    public static DBAgent g_DBAgent = new DBAgent();
}
