/*
 * Names SQL Server object kinds by their type codes, valued 0–3.
 */
namespace KeepDB
{
    public enum Enum_SqlObjectType
    {
        P,
        FN,
        TF,
        IF,
    }
}
