/*
 * Window whose XAML-created DataTextRequestViewModel receives the e-mail text and the window
 * itself, while FileName reads back the view model's value.
 */
using System;
using System.Windows;
using SellaVia.SoftReg.Auto.ViewModels;

namespace SellaVia.SoftReg.Auto.Windows
{
    public partial class DataTextRequestWindow : Window
    {
        public DataTextRequestWindow()
        {
            this.InitializeComponent();
        }
        /// <summary>
        /// Chaining to this() runs InitializeComponent first, so the DataContext exists before the
        /// casts.
        /// </summary>
        public DataTextRequestWindow(String emailText):this()
        {
            ((DataTextRequestViewModel)this.DataContext).EmailText = emailText;
            ((DataTextRequestViewModel)this.DataContext).Window = this;
        }
        public String FileName
        {
            get => ((DataTextRequestViewModel)this.DataContext).FileName;
        }
    }
}
