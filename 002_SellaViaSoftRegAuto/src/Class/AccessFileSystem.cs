/*
 * Finds a per-program XML data file under the common application data folder and loads it into one
 * shared in-memory document. A "Registration" element under the root is always ready after
 * loading. If the file is missing or unreadable, an empty DOCUMENT root is built in memory and
 * nothing is written to disk here. Small helpers give the build date, an administrator check, a
 * file's owner and a file's text.
 */
using System;
using System.IO;
using System.Reflection;
using System.Security.AccessControl;
using System.Security.Principal;
using System.Xml;

namespace SellaVia.SoftReg.Auto.Class
{
    /// <summary>
    /// All state is static and shared. Load must run before FileName or PathProgramDataDalnono
    /// hold a value.
    /// </summary>
    public class AccessFileSystem
    {
        private static string _FileName;
        private static string _PathProgramDataDalnono;
        private static string m_UserName;

        private static XmlDocument m_XMLDoc = new XmlDocument();
        private static XmlNode m_XmlNodeUSER = null;

        /// <summary>
        /// Uses the last write time of the executing assembly's file, so copying or touching that
        /// file changes the result.
        /// </summary>
        public static DateTime BuildDate()
        {
            return File.GetLastWriteTime(Assembly.GetExecutingAssembly().Location);
        }

        public static bool IsAdministrator()
        {
            return new WindowsPrincipal(WindowsIdentity.GetCurrent()).IsInRole(WindowsBuiltInRole.Administrator);
        }

        public static string FileOwner(string RegFileName, Logging _log = null)
        {
            FileInfo fileInfo = new FileInfo(RegFileName.ToString());

            // A missing file yields the literal text "File not found", not an empty string. Only
            // GetOwner's failure is caught and logged, so errors from GetAccessControl reach the
            // caller.
            if (fileInfo.Exists)
            {
                if (fileInfo != null)
                {
                    FileSecurity fSecurity = fileInfo.GetAccessControl();

                    try
                    {
                        return fSecurity.GetOwner(typeof(NTAccount)).Value.ToString();
                    }
                    catch (Exception e)
                    {
                        if (_log != null)
                        {
                            _log.WriteLogEntry(e.Message, Logging.LogEntryType.Exception_, "");
                        }
                        if (fileInfo != null)
                            fileInfo = null;

                        return string.Empty;
                    }
                }
            }
            else
                return "File not found";

            return string.Empty;
        }

        public static string GetContentOfRegistrationFile(string RegFileName)
        {
            if (File.Exists(RegFileName.ToString()))
            {
                using (StreamReader reader = new StreamReader(RegFileName))
                {
                    string content = reader.ReadToEnd();
                    reader.Close();
                    return content;
                }
            }

            return string.Empty;
        }

        public static void Load()
        {
            try
            {
                FileInfo fileInfo;
                if (Assembly.GetEntryAssembly() != null)
                {
                    Uri codeBase = new Uri(Assembly.GetEntryAssembly().CodeBase);
                    string path = codeBase.LocalPath;
                    // CodeBase treats a '#' in a local path as the start of a URI fragment and
                    // drops the rest from LocalPath: C:\A#B\App.exe gives C:\A plus #B/App.exe,
                    // rejoined here as C:\A#B\App.exe.
                    if (!string.IsNullOrEmpty(codeBase.Fragment) && codeBase.AbsoluteUri.Contains("file:///"))
                        path += codeBase.Fragment.Replace("/", "\\");

                    fileInfo = new FileInfo(path);
                }
                else
                    fileInfo = new FileInfo("Test.dat");

                _FileName = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).Trim();
                _FileName = Path.Combine(_FileName, "Dalnono");
                _PathProgramDataDalnono = _FileName;

                if (!Directory.Exists(_FileName))
                    Directory.CreateDirectory(_FileName);

                // Appended with no separator, so App.exe gives C:\ProgramData\DalnonoApp.dat when
                // common application data is C:\ProgramData.
                _FileName += string.Format("{0}.dat", fileInfo.Name.Replace(fileInfo.Extension, ""));
            }
            catch (Exception)
            {
            }

            m_UserName = "Registration";

            try
            {
                // Any failure above is swallowed and can leave _FileName null; File.Exists then
                // returns false and the empty document is used.
                if (File.Exists(_FileName))
                    m_XMLDoc.Load(_FileName);
                else
                    AddHeaderForXMLFile();
            }
            catch
            {
                AddHeaderForXMLFile();
            }

            // Reuses an existing Registration child of the root or appends one, so repeated Load
            // calls do not duplicate it.
            m_XmlNodeUSER = m_XMLDoc.DocumentElement.SelectSingleNode(m_UserName);
            if (m_XmlNodeUSER == null)
                m_XmlNodeUSER = m_XMLDoc.DocumentElement.AppendChild(m_XMLDoc.CreateElement(m_UserName));
        }

        private static void AddHeaderForXMLFile()
        {
            // Single quotes become double quotes before parsing, and DOCUMENT becomes the root
            // that Load searches.
            string header = "<?xml version='1.0' encoding='ISO-8859-1'?><DOCUMENT ></DOCUMENT>";
            m_XMLDoc.LoadXml(header.Replace("'", '"'.ToString()));
        }

        public static string FileName
        {
            get { return _FileName; }
        }

        public static string PathProgramDataDalnono
        {
            get { return _PathProgramDataDalnono; }
        }
    }
}
