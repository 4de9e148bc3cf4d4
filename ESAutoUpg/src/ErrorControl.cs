/// <summary>
/// Shows errors and messages to the user, either as message boxes or through the error form, and
/// fills '@' placeholders in message templates. EchoError first turns an offset error number back
/// into its plain number, then chooses between a short notice and the full error form.
/// </summary>
public class ErrorControl
{

	private static readonly int vbObjectError = -2147221504;

    public static bool EchoError(System.Windows.Forms.Form parent, int errorNumber, string errDesc = "", string errSource = "")
    {
        int n;

        // Numbers strictly between vbObjectError and zero are offset codes. For example,
        // -2147181296 minus -2147221504 gives 40208. Any other number passes through unchanged.
        if (errorNumber < 0 & errorNumber > vbObjectError)
        {
            n = errorNumber - vbObjectError;
        }
        else
        {
            n = errorNumber;
        }

        // This case returns false, so a caller can tell it apart from the full error form, which
        // returns true.
        if (n == 40208 || CheckConnClose(errDesc))
        {
            System.Windows.Forms.MessageBox.Show(ResourceControl.LoadResString(56), "", System.Windows.Forms.MessageBoxButtons.OKCancel, System.Windows.Forms.MessageBoxIcon.Asterisk);
            return false;
        }

        frmPub_EchoError obj = new frmPub_EchoError();
        obj.ShowAndReturn(parent, n, errDesc, errSource);
        return true;

    }
    private static bool CheckConnClose(string errDesc)
    {
        bool resultValue = false;
        if (errDesc.IndexOf(ResourceControl.LoadResString(8302)) > -1)
            resultValue = true;

        return resultValue;
    }

    public static void EchoMsg(string msg, bool isExclamation = false, string source = "")
    {
        if (source.Length == 0)
            source = isExclamation ? ResourceControl.LoadResString(15) : ResourceControl.LoadResString(14);
        System.Windows.Forms.MessageBox.Show(msg, source, System.Windows.Forms.MessageBoxButtons.OK, isExclamation ? System.Windows.Forms.MessageBoxIcon.Exclamation : System.Windows.Forms.MessageBoxIcon.Information);
    }
    public static string GetErrMsg(string errMsg, params object[] @params)
    {

        int i, count, start = 0;
        string outStr = errMsg;

        if (@params != null)
        {
            for (count = @params.Length, i = 0; i < count; i++)
            {
                // Each '@' in turn takes the next parameter in square brackets, so ("@ of @", 3,
                // "x") gives "[3] of [x]". Extra parameters are ignored and extra '@' signs stay
                // as they are.
                int n = outStr.IndexOf("@", start);
                if (n < 0)
                    break;



                string rep = "[" + (@params[i]).ToString() + "]";
                outStr = outStr.Substring(0, n) + rep + outStr.Substring(n + 1);
                // The search resumes after the inserted text, so an '@' inside a parameter is
                // never replaced.
                start = n + rep.Length;
            }

        }
        return outStr;
    }
}
