using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace SellaVia.Data.WPF.Restoration
{
    /// <summary>
    /// Crash recovery at start: picks the restoration file that StructureData.SaveRestoration
    /// wrote when the program last ended by an error.
    /// </summary>
    public class Restoration
    {
        /// <summary>
        /// The newest of the given files that still exists, or null when there is none.
        /// </summary>
        public FileInfo GetRestorationFileInfo(IEnumerable<string> files)
        {
            return files.Select(f => new FileInfo(f))
                        .Where(fi => fi.Exists)
                        .OrderByDescending(fi => fi.LastWriteTimeUtc)
                        .FirstOrDefault();
        }
    }
}
