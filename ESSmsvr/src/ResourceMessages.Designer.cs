namespace ESSmsvr {
    using System;
    
    
    /// <summary>
    ///   ローカライズされた文字列などを検索するためのリソース クラス。
    /// </summary>
    internal static class ResourceMessages {
        
        private static global::System.Resources.ResourceManager resourceMan = new global::System.Resources.ResourceManager("ESSmsvr.Resources.res", global::System.Reflection.Assembly.GetExecutingAssembly());
        
        /// <summary>
        ///   ローカライズされた文字列を検索します。
        /// </summary>
        public static string GetResourceText(string key) {
            try {
                System.Globalization.CultureInfo crrMsgLang = System.Threading.Thread.CurrentThread.CurrentCulture;
                
                string msg = "";
                msg = resourceMan.GetString(key, crrMsgLang);
                
                if ( (msg == null))
                    msg = "Undefined Resource " + key;
                
                return msg;

            } catch {
            
                return "Undefined Resource " + key;
            }

        }
        
        /// <summary>
        ///   ローカライズされた文字列を検索します。
        /// </summary>
        public static string FormatResource(int number, params string[] args) {

            string msg = GetResourceText("R" + number.ToString());
            
            int sp = 0;
            for (int i = 0; (i <= (args.Length - 1)); i++) {
                
                sp = msg.IndexOf('@', sp);
                if (sp >= 0) {
                    string rep = "[" + args[i] + "]";
                    msg = msg.Substring(0, sp) + rep + msg.Substring(sp + 1);
                    sp += rep.Length;
                } else {
                    break;
                }
            }
            
            return msg;
        }
        
        /// <summary>
        ///   ローカライズされた文字列を検索します。
        /// </summary>
        public static string GetResource(int number) {
            return FormatResource(number);
        }
    }
}
