using System;

namespace SharePodLib.Exceptions
{
    /// <summary>
    /// This Exception is thrown if an error, regarding to  an operation is occured.
    /// </summary>
    public class OperationNotAllowedException : BaseSharePodLibException
    {
    }
}
