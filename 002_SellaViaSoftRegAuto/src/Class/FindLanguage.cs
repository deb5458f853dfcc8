/*
 * Lists the culture-named folders found anywhere below the executing assembly's folder; the
 * constructor runs the scan once and stores the names in Result.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows;

namespace SellaVia.SoftReg.Auto.Class
{
  public class FindLanguage
  {
    public FindLanguage()
    {
      Result = GetAllFiles(new FileInfo(Assembly.GetExecutingAssembly().Location).DirectoryName);
    }

    private List<string> GetAllFiles(string path)
    {
      List<string> SubFolders = new List<string>();

      Stack<string> pending = new Stack<string>();
      pending.Push(path);
      // Depth-first walk with a stack; every subdirectory is pushed whether or not it matched, so
      // nested culture folders are found too, and one name can be listed twice.
      while (pending.Any())
      {
        var next = pending.Pop();
        foreach (var subdir in Directory.GetDirectories(next))
        {
          var name = Path.GetFileName(subdir);
          // A folder counts when its name contains a hyphen or is ru or es, and also equals a
          // known culture name exactly.
          if ((name.Contains("-") || name == "ru" || name == "es") && System.Globalization.CultureInfo.GetCultures(System.Globalization.CultureTypes.AllCultures).Any(c => c.Name == name))
          {
            SubFolders.Add(subdir.Substring(subdir.LastIndexOf(@"\") + 1));
          }
          pending.Push(subdir);
        }
      }
      return SubFolders;
    }

    public List<string> Result { get; }
  }
}
