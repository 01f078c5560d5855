/*
 * An exception type that adds nothing to the members inherited from System.Exception.
 */
using System;

namespace System.Drawing.IconLib.Exceptions
{
    [Metadata.Credit("Doe, Jane")]
    public class IconNameAlreadyExistException : System.Exception
    {
    }
}
