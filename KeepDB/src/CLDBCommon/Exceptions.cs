using System;

namespace CLDBCommon
{
    /// <summary>
    /// A fault of the program (a field not defined, a wrong call). The int form takes a resource id
    /// whose text has @ marks filled by the arguments.
    /// </summary>
    public class ESProgException : Exception
    {
        public int ErrNumber { get; private set; }

        public ESProgException(string message) : base(message) { }

        public ESProgException(int errNumber, params string[] args)
            : base(ResourceExternal.ErrMsg(errNumber, args))
        {
            ErrNumber = errNumber;
        }
    }

    /// <summary>
    /// Input the user can mend (a value too long, a duplicate key).
    /// </summary>
    public class ESUserInputException : Exception
    {
        public int ErrNumber { get; private set; }

        public ESUserInputException(string message) : base(message) { }

        public ESUserInputException(int errNumber, params string[] args)
            : base(ResourceExternal.ErrMsg(errNumber, args))
        {
            ErrNumber = errNumber;
        }
    }

    /// <summary>
    /// The database refused a statement.
    /// </summary>
    public class ESDBException : Exception
    {
        public ESDBException(string message) : base(message) { }
    }
}
