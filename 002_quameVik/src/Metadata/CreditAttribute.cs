using System;

namespace Metadata
{
    /// <summary>
    /// Names the author of a class or struct of the icon and binary-layout code. The files also call it
    /// Author, AuthorAttribute and Credit under other namespaces; they all point here.
    /// </summary>
    [AttributeUsage(AttributeTargets.All, AllowMultiple = true)]
    internal sealed class CreditAttribute : Attribute
    {
        public CreditAttribute(string name)
        {
            Name = name;
        }

        public string Name { get; private set; }
    }
}
