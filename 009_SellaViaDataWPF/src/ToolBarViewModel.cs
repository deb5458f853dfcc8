/*
 * Supplies toolbar bindings: image paths from the shared ImageSourceProvider and tooltip texts
 * from Resources for eight actions, new component, new position, edit, cut, copy, paste, delete
 * and import.
 */
using SellaVia.Data.WPF.Properties;
using System.Collections.Generic;
using SellaVia.WPF.Controlls;
using SellaVia.WPF.Controlls.TreeListView;

namespace SellaVia.Data.WPF
{
    class ToolBarViewModel
    {
        public ToolBarViewModel()
        {
        }

        public IList<string> ImageSources
        {
            get
            {
                return ImageSourceProvider.GetInstance().ToolBarImageSources;
            }
        }

        public string[] ToolTipText
        {
            get
            {
                // A new array is built on each read.
                return new string[]
                {
                    Resources.NewComponent,
                    Resources.NewPosition,
                    Resources.Edit,
                    Resources.Cut,
                    Resources.Copy,
                    Resources.Paste,
                    Resources.Delete,
                    Resources.Import
                };
            }
        }
    }
}
