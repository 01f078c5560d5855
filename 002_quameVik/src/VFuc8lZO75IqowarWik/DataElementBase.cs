/*
 * Adds to BaseElement one abstract read-write string property, Data, which every subclass must
 * implement.
 */
using ElementBases;

namespace VFuc8lZO75IqowarWik
{
    internal abstract class DataElementBase : BaseElement
    {
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected DataElementBase()
        {
        }

        public abstract string Data { get; set; }
    }
}
