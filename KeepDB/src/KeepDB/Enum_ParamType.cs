/*
 * Parameter kinds numbered 1 to 11 with no zero member, so an unset value, default zero, names no
 * kind.
 */
namespace KeepDB
{
    public enum Enum_ParamType
    {
        esParamRcId = 1,
        esParamTaskName = 2,
        esParamToday = 3,
        esParamNow = 4,
        esParamUser = 5,
        esParamInputVar = 6,
        esParamRtfId = 7,
        esParamUserId = 8,
        esParamAppId = 9,
        esParamWebApiBody = 10,

        /// <summary>
        /// 预存储过程参数
        /// </summary>
        esParamProcParams = 11,
    }
}
