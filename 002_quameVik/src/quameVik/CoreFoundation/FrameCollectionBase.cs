using System;
using System.Collections;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Base of the typed window collections: a named list that takes only items of the type the
    /// derived collection reports.
    /// </summary>
    public abstract class FrameCollectionBase : CollectionBase
    {
        protected FrameCollectionBase(string name)
        {
            Name = name;
        }

        public string Name { get; private set; }

        protected abstract Type OnGetType();

        protected override void OnValidate(object value)
        {
            base.OnValidate(value);
            if (!OnGetType().IsInstanceOfType(value))
            {
                throw new ArgumentException(Name, "value");
            }
        }
    }
}
