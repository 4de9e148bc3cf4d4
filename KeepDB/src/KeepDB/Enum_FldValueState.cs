/*
 * Tags a field value's state; zero, the default, means normal.
 */
namespace KeepDB
{
    public enum Enum_FldValueState
    {
        normal=0,
        isNull=1,
        plainText=2,
    }
}
