using System.Text.RegularExpressions;

namespace ClESRule
{
    /// <summary>Renames tables and fields inside an expression (as a template's save-as needs).</summary>
    public class CESExpresstion
    {
        /// <summary>
        /// exp with each table named in dts and each field named in dfs ("old:new" pairs joined by
        /// commas) renamed where it stands as a whole name: "Sales_Dt.Amount" with "Sales_Dt:Cost_Dt" gives
        /// "Cost_Dt.Amount".
        /// </summary>
        public string ChangeExpWithNewDtDfNames(string dts, string dfs, string exp)
        {
            foreach (string pair in ((dts ?? "") + "," + (dfs ?? "")).Split(','))
            {
                string[] on = pair.Split(':');
                if (on.Length == 2 && on[0] != "")
                    exp = Regex.Replace(exp ?? "", @"(?<![\w])" + Regex.Escape(on[0]) + @"(?![\w])", on[1].Replace("$", "$$"));
            }
            return exp;
        }
    }
}
