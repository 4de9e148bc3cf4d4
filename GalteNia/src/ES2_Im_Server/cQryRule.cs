namespace ES2_Im_Server
{
    /// <summary>
    /// The IM server's query rules. modWebService imports its members (using static); none of
    /// them is called in this tree, so it holds none yet.
    /// </summary>
    public static class cQryRule
    {
    }
}
