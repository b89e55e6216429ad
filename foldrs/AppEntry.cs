/*
 * Defines an empty public class with only a default constructor.
 */
using System.Diagnostics;

namespace foldrs {
    public class AppEntry {
        [DebuggerNonUserCode()]
        public AppEntry() {
        }
    }
}
