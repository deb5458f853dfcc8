/*
 * Supplies a context menu with its icon paths, taken from the shared ImageSourceProvider, and with
 * its localized captions from the resource strings.
 */
using System;
using System.Collections.Generic;

namespace SellaVia.Data.WPF
{
    internal class ContextMenuViewModel
    {
        public ContextMenuViewModel()
        {
        }

        public IList<string> ImageSources
        {
            get
            {
                // Returns the provider's own list rather than a copy, so a change made here
                // reaches every user of the shared instance.
                return ImageSourceProvider.GetInstance().ToolBarImageSources;
            }
        }

        public String[] ImageText
        {
            get
            {
                // Built anew on every read, and its order differs from the icon list's order: Edit
                // is third here but index 6 there.
                return new string[] { SellaVia.Data.WPF.Properties.Resources.NewComponent
                    ,SellaVia.Data.WPF.Properties.Resources.NewPosition
                    , SellaVia.Data.WPF.Properties.Resources.Edit
                    , SellaVia.Data.WPF.Properties.Resources.Cut
                    ,SellaVia.Data.WPF.Properties.Resources.Copy
                    ,SellaVia.Data.WPF.Properties.Resources.Paste
                    ,SellaVia.Data.WPF.Properties.Resources.Delete
                };
            }
        }
    }
}
