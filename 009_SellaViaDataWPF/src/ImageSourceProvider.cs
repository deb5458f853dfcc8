/*
 * Holds two shared lists of pack URI strings, one for toolbar icons and one for tree view icons,
 * which other classes read by index. Callers reach a single instance through GetInstance, which
 * creates it lazily under a mutex. The list properties have setters, so a list can be replaced for
 * every caller of the shared instance.
 */
using System.Collections.Generic;
using System.Threading;

namespace SellaVia.Data.WPF
{
    internal class ImageSourceProvider
    {
        private static ImageSourceProvider locImageSourceProvider = null;
        /// <summary>
        /// A Mutex is owned by a thread, so ReleaseMutex must run on the same thread that called
        /// WaitOne. The finally block keeps that pairing even if the constructor throws.
        /// </summary>
        private static Mutex locMutex = new Mutex();

        private IList<string> toolBarImageSources;
        private IList<string> treeViewImageSources;

        /// <summary>
        /// The first call creates the instance and later calls return the same object. Running the
        /// null check under the mutex keeps two threads from each creating a separate instance.
        /// </summary>
        public static ImageSourceProvider GetInstance()
        {
            locMutex.WaitOne();
            try
            {
                if (locImageSourceProvider == null)
                {
                    locImageSourceProvider = new ImageSourceProvider();
                }
            }
            finally
            {
                locMutex.ReleaseMutex();
            }

            return locImageSourceProvider;
        }

        public ImageSourceProvider()
        {
            toolBarImageSources = new List<string>();
            // Pack URIs point at resources compiled into the SellaVia.Data.WPF assembly; a missing
            // file only fails when the image loads.
            toolBarImageSources.Add("/SellaVia.Data.WPF;component/Images/NewComponent.ico");//0
            toolBarImageSources.Add("/SellaVia.Data.WPF;component/Images/NewPosition.ico");//1
            toolBarImageSources.Add("/SellaVia.Data.WPF;component/Images/Delete.ico");//2
            toolBarImageSources.Add("/SellaVia.Data.WPF;component/Images/Cut.ico");//3
            toolBarImageSources.Add("/SellaVia.Data.WPF;component/Images/Copy.ico");//4
            toolBarImageSources.Add("/SellaVia.Data.WPF;component/Images/Insert.ico");//5
            toolBarImageSources.Add("/SellaVia.Data.WPF;component/Images/Edit.ico");//6
            toolBarImageSources.Add("/SellaVia.Data.WPF;component/Images/LeftArrowShort.png");//7
            toolBarImageSources.Add("/SellaVia.Data.WPF;component/Images/RightArrowShort.png");//8
            toolBarImageSources.Add("/SellaVia.Data.WPF;component/Images/Import.png");//9

            // The trailing index comments give the positions that consumers rely on. Appending an
            // entry keeps earlier indexes stable, while inserting one shifts every entry after it.
            treeViewImageSources = new List<string>();
            treeViewImageSources.Add("/SellaVia.Data.WPF;component/Images/Folder_open.ico");//0
            treeViewImageSources.Add("/SellaVia.Data.WPF;component/Images/Project.ico");//1
            treeViewImageSources.Add("/SellaVia.Data.WPF;component/Images/Positions.ico");//2
            treeViewImageSources.Add("/SellaVia.Data.WPF;component/Images/Component.ico");//3
            treeViewImageSources.Add("/SellaVia.Data.WPF;component/Images/Component_Select.ico");//4
            treeViewImageSources.Add("/SellaVia.Data.WPF;component/Images/Position.ico");//5
            treeViewImageSources.Add("/SellaVia.Data.WPF;component/Images/Position_Select.ico");//6
        }

        public IList<string> ToolBarImageSources
        {
            get { return toolBarImageSources; }
            // Assigning a new list replaces it for everyone who uses the shared instance.
            set { toolBarImageSources = value; }
        }

        public IList<string> TreeViewImageSources
        {
            get { return treeViewImageSources; }
            set { treeViewImageSources = value; }
        }
    }
}
