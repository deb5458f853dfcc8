using System;
using System.IO;
using System.Windows;
using SellaVia.SoftRegAuto;

namespace SellaVia.SoftReg.Auto.ViewModels
{
    /// <summary>
    /// Offline registration request: saves the request text to a file the user sends later, as
    /// frmDataTextRequest of SellaVia.SoftRegAuto does.
    /// </summary>
    public class DataTextRequestViewModel
    {
        private const string _FileName = "Dalnono Offline Registration Request.txt";

        public DataTextRequestViewModel()
        {
            SaveToFileCommand = new DelegateCommand(o =>
            {
                using (var dialog = new System.Windows.Forms.FolderBrowserDialog())
                {
                    dialog.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop);
                    if (dialog.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                    {
                        SaveToFile(dialog.SelectedPath);
                    }
                }
                // Closes after every click, whether or not a file was written.
                Window?.Close();
            });
        }

        public string EmailText { get; set; } = String.Empty;

        public Window Window { get; set; }

        /// <summary>
        /// The saved request file; empty while none is saved.
        /// </summary>
        public string FileName { get; private set; } = String.Empty;

        public DelegateCommand SaveToFileCommand { get; private set; }

        /// <summary>
        /// Writes EmailText into the request file in Folder, replacing one of the same name. The
        /// file counts as saved only if it then exists and holds more than 100 bytes, so a failed
        /// write or a short request leaves FileName empty.
        /// </summary>
        public void SaveToFile(string Folder)
        {
            string path = Path.Combine(Folder, _FileName);
            try
            {
                File.WriteAllText(path, EmailText);
            }
            catch (Exception ex)
            {
                Logging.GetInstance().WriteLogEntry(String.Format("Offline Request file failed {0}", ex.Message), Logging.LogEntryType.Exception_, "");
            }
            FileName = File.Exists(path) && new FileInfo(path).Length > 100 ? path : String.Empty;
        }
    }
}
