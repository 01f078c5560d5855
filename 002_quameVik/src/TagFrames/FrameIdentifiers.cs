/*
 * Builds a fixed set of 43 read-only byte vectors, each loaded once from a numbered entry in a
 * shared string table and exposed as a static field. The static constructor fills every field in
 * one pass. It first checks a flag in the table and may stop there. Otherwise it runs a startup
 * step, then reads each entry and turns it into a vector. Some entries are converted by a direct
 * cast, and the rest go through ToByteVector, which passes the value through string so that the
 * string-to-vector conversion is applied. The CLR runs a static constructor once per type, so the
 * fields never change after the class is first used.
 */
using System.Runtime.CompilerServices;
using quameVik.Taglib;

namespace TagFrames
{
    /// <summary>
    /// Holds no instance state. The only shared state is the set of static readonly fields, and
    /// only the static constructor can assign them.
    /// </summary>
    internal static class FrameIdentifiers
    {
        /// <summary>
        /// Identifier01 through Identifier43 are all declared the same way and have no initializer.
        /// Each stays null until the static constructor assigns it, and stays null for good if the
        /// constructor returns early.
        /// </summary>
        public static readonly ReadOnlyByteVector Identifier01;

        public static readonly ReadOnlyByteVector Identifier02;

        public static readonly ReadOnlyByteVector Identifier03;

        public static readonly ReadOnlyByteVector Identifier04;

        public static readonly ReadOnlyByteVector Identifier05;

        public static readonly ReadOnlyByteVector Identifier06;

        public static readonly ReadOnlyByteVector Identifier07;

        public static readonly ReadOnlyByteVector Identifier08;

        public static readonly ReadOnlyByteVector Identifier09;

        public static readonly ReadOnlyByteVector Identifier10;

        public static readonly ReadOnlyByteVector Identifier11;

        public static readonly ReadOnlyByteVector Identifier12;

        public static readonly ReadOnlyByteVector Identifier13;

        public static readonly ReadOnlyByteVector Identifier14;

        public static readonly ReadOnlyByteVector Identifier15;

        public static readonly ReadOnlyByteVector Identifier16;

        public static readonly ReadOnlyByteVector Identifier17;

        public static readonly ReadOnlyByteVector Identifier18;

        public static readonly ReadOnlyByteVector Identifier19;

        public static readonly ReadOnlyByteVector Identifier20;

        public static readonly ReadOnlyByteVector Identifier21;

        public static readonly ReadOnlyByteVector Identifier22;

        public static readonly ReadOnlyByteVector Identifier23;

        public static readonly ReadOnlyByteVector Identifier24;

        public static readonly ReadOnlyByteVector Identifier25;

        public static readonly ReadOnlyByteVector Identifier26;

        public static readonly ReadOnlyByteVector Identifier27;

        public static readonly ReadOnlyByteVector Identifier28;

        public static readonly ReadOnlyByteVector Identifier29;

        public static readonly ReadOnlyByteVector Identifier30;

        public static readonly ReadOnlyByteVector Identifier31;

        public static readonly ReadOnlyByteVector Identifier32;

        public static readonly ReadOnlyByteVector Identifier33;

        public static readonly ReadOnlyByteVector Identifier34;

        public static readonly ReadOnlyByteVector Identifier35;

        public static readonly ReadOnlyByteVector Identifier36;

        public static readonly ReadOnlyByteVector Identifier37;

        public static readonly ReadOnlyByteVector Identifier38;

        public static readonly ReadOnlyByteVector Identifier39;

        public static readonly ReadOnlyByteVector Identifier40;

        public static readonly ReadOnlyByteVector Identifier41;

        public static readonly ReadOnlyByteVector Identifier42;

        public static readonly ReadOnlyByteVector Identifier43;

        /// <summary>
        /// NoInlining keeps this constructor as its own method rather than letting it be folded
        /// into a caller. The CLR runs it once, before the first use of any field. If it throws,
        /// later access to the type fails with a TypeInitializationException instead of retrying.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        static FrameIdentifiers()
        {
            // When the flag for key 2976 is set, the constructor exits before any assignment.
            // Because the constructor is not run again, every identifier field then remains null
            // for the life of the process.
            if (ResourceStrings.StringTable.CheckFlag(2976))
            {
                return;
            }
            // This call runs before any string lookup below, so whatever it prepares is in place
            // before the first GetString call.
            Bootstrap2.StartupHelper.Initialize();

            // Keys rise by 12 from one field to the next: 293234 for Identifier01, 293246 for
            // Identifier02, and so on up to 293234 + 42 × 12 = 293738 for Identifier43. A direct
            // cast like this one relies on GetString's result converting to ReadOnlyByteVector as
            // it stands.
            Identifier01 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293234);
            // For fields set through ToByteVector, the table value is cast to string first, which
            // selects the string-to-ReadOnlyByteVector conversion. If the entry is not a string,
            // that cast throws InvalidCastException and the type initializer fails.
            Identifier02 = (ReadOnlyByteVector)ToByteVector(ResourceStrings.StringTable.GetString(293246));
            Identifier03 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293258);
            Identifier04 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293270);
            Identifier05 = (ReadOnlyByteVector)ToByteVector(ResourceStrings.StringTable.GetString(293282));

            Identifier06 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293294);
            Identifier07 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293306);
            Identifier08 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293318);

            Identifier09 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293330);
            Identifier10 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293342);
            Identifier11 = (ReadOnlyByteVector)ToByteVector(ResourceStrings.StringTable.GetString(293354));
            Identifier12 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293366);

            Identifier13 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293378);

            Identifier14 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293390);
            Identifier15 = (ReadOnlyByteVector)ToByteVector(ResourceStrings.StringTable.GetString(293402));

            Identifier16 = (ReadOnlyByteVector)ToByteVector(ResourceStrings.StringTable.GetString(293414));

            Identifier17 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293426);
            Identifier18 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293438);

            Identifier19 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293450);
            Identifier20 = (ReadOnlyByteVector)ToByteVector(ResourceStrings.StringTable.GetString(293462));
            Identifier21 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293474);
            Identifier22 = (ReadOnlyByteVector)ToByteVector(ResourceStrings.StringTable.GetString(293486));
            Identifier23 = (ReadOnlyByteVector)ToByteVector(ResourceStrings.StringTable.GetString(293498));

            Identifier24 = (ReadOnlyByteVector)ToByteVector(ResourceStrings.StringTable.GetString(293510));
            Identifier25 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293522);
            Identifier26 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293534);
            Identifier27 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293546);
            Identifier28 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293558);
            Identifier29 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293570);

            Identifier30 = (ReadOnlyByteVector)ToByteVector(ResourceStrings.StringTable.GetString(293582));

            Identifier31 = (ReadOnlyByteVector)ToByteVector(ResourceStrings.StringTable.GetString(293594));
            Identifier32 = (ReadOnlyByteVector)ToByteVector(ResourceStrings.StringTable.GetString(293606));
            Identifier33 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293618);

            Identifier34 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293630);
            Identifier35 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293642);
            Identifier36 = (ReadOnlyByteVector)ToByteVector(ResourceStrings.StringTable.GetString(293654));
            Identifier37 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293666);
            Identifier38 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293678);

            Identifier39 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293690);
            Identifier40 = (ReadOnlyByteVector)ResourceStrings.StringTable.GetString(293702);

            Identifier41 = (ReadOnlyByteVector)ToByteVector(ResourceStrings.StringTable.GetString(293714));

            Identifier42 = (ReadOnlyByteVector)ToByteVector(ResourceStrings.StringTable.GetString(293726));

            // Identifier43 is the last assignment, so all 43 fields are set by the time the
            // constructor returns normally.
            Identifier43 = (ReadOnlyByteVector)ToByteVector(ResourceStrings.StringTable.GetString(293738));
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ToByteVector(object a)
        {
            // Casts the argument to string, converts it to ReadOnlyByteVector, and returns it
            // typed as object, so each caller casts it back to ReadOnlyByteVector. Taking and
            // returning object lets the call accept GetString's result without a cast at the call
            // site.
            return (ReadOnlyByteVector)((string)a);
        }
    }
}
