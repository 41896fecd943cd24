/*
 * Pure rules for combining the two saved selections when a macro primary fuses them: which one
 * carries, rate, portion and whether secondaries stay usable.
 */
namespace Micro {
    public static class MacroRules {
        /// <summary>
        /// The first of 8, 6, 10, 12 present in either slot wins, e.g. (12, 6) gives 6; otherwise
        /// first is kept.
        /// </summary>
        public static int CursorCarrier(int first,int second) { int[] priority={8,6,10,12}; foreach(int index in priority) if(first==index||second==index) return index; return first; }
        public static int IconCarrier(int first,int second) => first==5||second==5?5:first;
        /// <summary>
        /// Identical picks double the rate; distinct picks instead split damage in half through
        /// Portion.
        /// </summary>
        public static float DuplicateRate(int first,int second) => first==second?2:1;
        public static float Average(float first,float second) => (first+second)*.5f;
        public static float Portion(int first,int second) => Distinct(first,second) ? .5f : 1f;
        public static bool SecondaryAllowed(bool macroCursor,bool macroIcon) => !macroCursor && !macroIcon;
        public static bool Distinct(int first,int second) => first != second;
    }
}
