/*
 * Maps fixed names to image resources embedded in the SellaVia.Design assembly, in two parallel
 * sets. The classes in this namespace return relative pack URI strings, which WPF resolves into
 * images only when a binding or image source loads them. The classes in the GDI namespace return
 * System.Drawing images and icons read through the generated Properties.Resources accessors. Every
 * member is a static, expression-bodied property with no shared state, so callers need no setup
 * and no call order. The two sets share class and property names but do not match member for
 * member, so adding or renaming an image means checking both sets and, for the string set, keeping
 * the path text identical to the embedded file.
 */
namespace SellaVia.Design.Images.Media
{
    /// <summary>
    /// Pack paths to the 16 by 16 toolbar images, as strings for WPF image sources and bindings.
    /// Each path is resolved against the SellaVia.Design assembly's resources only when the image
    /// loads. A renamed or removed file therefore compiles fine and fails at run time.
    /// </summary>
    public class Images_16x16
    {
        /// <summary>
        /// A public parameterless constructor lets callers create instances, for example with XAML
        /// object syntax, but every property is static, so an instance holds no state; the GDI
        /// classes of the same names are static and cannot be instantiated.
        /// </summary>
        public Images_16x16() { }

        /// <summary>
        /// Each path has the form /AssemblyName;component/Folder/File, the relative pack URI for a
        /// resource in a referenced assembly. These are properties rather than const fields, so
        /// XAML can reach them through x:Static, but C# cannot use them where a compile-time
        /// constant is required, such as attribute arguments or switch case labels.
        /// </summary>
        public static string DefaultLayout => "/SellaVia.Design;component/Images/Images_16x16/DefaultLayout.png";
        public static string Exit => "/SellaVia.Design;component/Images/Images_16x16/Exit.png";
        public static string Help => "/SellaVia.Design;component/Images/Images_16x16/Help.png";
        public static string Mail => "/SellaVia.Design;component/Images/Images_16x16/Mail.png";
        public static string New => "/SellaVia.Design;component/Images/Images_16x16/New.png";
        public static string OldLayout => "/SellaVia.Design;component/Images/Images_16x16/OldLayout.png";
        public static string Open => "/SellaVia.Design;component/Images/Images_16x16/Open.png";
        public static string Page => "/SellaVia.Design;component/Images/Images_16x16/Page.png";
        /// <summary>
        /// The property and the file are both spelled Partslist with a lower-case l here, while the
        /// 32 by 32 string class spells its property PartsList; code that switches between sizes
        /// must use the spelling of the class it targets.
        /// </summary>
        public static string Partslist => "/SellaVia.Design;component/Images/Images_16x16/Partslist.png";
        public static string Position => "/SellaVia.Design;component/Images/Images_16x16/Position.png";
        public static string Preview => "/SellaVia.Design;component/Images/Images_16x16/Preview.png";
        public static string Print => "/SellaVia.Design;component/Images/Images_16x16/Print.png";
        public static string PrintExport => "/SellaVia.Design;component/Images/Images_16x16/PrintExport.png";
        public static string ProjectFolder => "/SellaVia.Design;component/Images/Images_16x16/ProjectFolder.png";
        public static string Redo => "/SellaVia.Design;component/Images/Images_16x16/Redo.png";
        public static string Save => "/SellaVia.Design;component/Images/Images_16x16/Save.png";
        public static string SaveAs => "/SellaVia.Design;component/Images/Images_16x16/SaveAs.png";
        public static string Undo => "/SellaVia.Design;component/Images/Images_16x16/Undo.png";
        public static string Web => "/SellaVia.Design;component/Images/Images_16x16/Web.png";
        public static string Refresh => "/SellaVia.Design;component/Images/Images_16x16/Refresh.png";
    }

    /// <summary>
    /// String paths to the 32 by 24 flag images, one property per file. Several property names
    /// differ from their file names, so trace a file by the path text rather than by the property
    /// name.
    /// </summary>
    public class Flags_32x24
    {
        /// <summary>
        /// Serves the same purpose as the Images_16x16 constructor: instances can be created, but
        /// they carry no state.
        /// </summary>
        public Flags_32x24() {}

        public static string A => "/SellaVia.Design;component/Images/Flags_32x24/A.png";
        /// <summary>
        /// AUS returns the path to AU.png. The property name and the file name are independent, so
        /// renaming one does not update the other, and a search for either name will not find both.
        /// </summary>
        public static string AUS => "/SellaVia.Design;component/Images/Flags_32x24/AU.png";
        public static string BE => "/SellaVia.Design;component/Images/Flags_32x24/BE.png";
        public static string CN => "/SellaVia.Design;component/Images/Flags_32x24/CN.png";
        /// <summary>
        /// BE_FR and BE_NL point to files that follow a different naming scheme (vlag_fr, vlag_nl)
        /// from the rest of the folder. The GDI class maps the same two properties to resources
        /// named vlag_fr_32x24 and vlag_nl_32x24.
        /// </summary>
        public static string BE_FR => "/SellaVia.Design;component/Images/Flags_32x24/vlag_fr.png";
        public static string BE_NL => "/SellaVia.Design;component/Images/Flags_32x24/vlag_nl.png";
        public static string CSR => "/SellaVia.Design;component/Images/Flags_32x24/CSR.png";
        public static string EU => "/SellaVia.Design;component/Images/Flags_32x24/EU.png";
        public static string FRA => "/SellaVia.Design;component/Images/Flags_32x24/FRA.png";
        public static string GBR => "/SellaVia.Design;component/Images/Flags_32x24/GBR.png";
        public static string GER => "/SellaVia.Design;component/Images/Flags_32x24/GER.png";
        public static string HUN => "/SellaVia.Design;component/Images/Flags_32x24/HUN.png";
        public static string ITA => "/SellaVia.Design;component/Images/Flags_32x24/ITA.png";
        public static string NL => "/SellaVia.Design;component/Images/Flags_32x24/NL.png";
        public static string NOR => "/SellaVia.Design;component/Images/Flags_32x24/NOR.png";
        public static string PL => "/SellaVia.Design;component/Images/Flags_32x24/PL.png";
        public static string PT => "/SellaVia.Design;component/Images/Flags_32x24/PT.png";
        public static string SPA => "/SellaVia.Design;component/Images/Flags_32x24/SPA.png";
        public static string SWE => "/SellaVia.Design;component/Images/Flags_32x24/SWE.png";
        public static string Swiss => "/SellaVia.Design;component/Images/Flags_32x24/Swiss.png";
        public static string USA => "/SellaVia.Design;component/Images/Flags_32x24/USA.png";
        public static string SKO => "/SellaVia.Design;component/Images/Flags_32x24/SKO.png";
        public static string RU => "/SellaVia.Design;component/Images/Flags_32x24/RU.png";
    }

    /// <summary>
    /// These paths end in .ico and point into their own Icons folder, unlike the .png paths in the
    /// other classes. Only DALNONO has a counterpart in the GDI Icons class, and that counterpart
    /// returns a System.Drawing.Icon.
    /// </summary>
    public class Icons
    {
        public Icons() {}

        public static string DALNONO =>"/SellaVia.Design;component/Images/Icons/Dalnono.ico";
        /// <summary>
        /// The file name contains spaces, which are kept literally in the string, and those spaces
        /// are part of the resource name that this path refers to.
        /// </summary>
        public static string Meldator => "/SellaVia.Design;component/Images/Icons/Meldator L Tuna white.ico";
    }

    /// <summary>
    /// Paths to the 32 by 32 images. Several names repeat those in Images_16x16 but point into a
    /// different folder, so the class a caller uses decides which size loads.
    /// </summary>
    public class Images_32x32
    {
        public Images_32x32() {}

        public static string ApplyPosition => "/SellaVia.Design;component/Images/Images_32x32/ApplyPosition.png";
        public static string CAD => "/SellaVia.Design;component/Images/Images_32x32/CAD.png";
        public static string CADExport => "/SellaVia.Design;component/Images/Images_32x32/CADExport.png";
        public static string Calculator => "/SellaVia.Design;component/Images/Images_32x32/Calculator.png";
        public static string DataSheets => "/SellaVia.Design;component/Images/Images_32x32/DataSheets.png";
        public static string DefaultLayout => "/SellaVia.Design;component/Images/Images_32x32/DefaultLayout.png";
        public static string DeleteResults => "/SellaVia.Design;component/Images/Images_32x32/DeleteResults.png";
        public static string DXF => "/SellaVia.Design;component/Images/Images_32x32/DXF.png";
        public static string Help => "/SellaVia.Design;component/Images/Images_32x32/Help.png";
        public static string Input => "/SellaVia.Design;component/Images/Images_32x32/Input.png";
        public static string Keys => "/SellaVia.Design;component/Images/Images_32x32/Keys.png";
        public static string MergePreview => "/SellaVia.Design;component/Images/Images_32x32/MergePreview.png";
        public static string MergePrint => "/SellaVia.Design;component/Images/Images_32x32/MergePrint.png";
        public static string Options => "/SellaVia.Design;component/Images/Images_32x32/Options.png";
        public static string OrderForm => "/SellaVia.Design;component/Images/Images_32x32/OrderForm.png";
        public static string Page => "/SellaVia.Design;component/Images/Images_32x32/Page.png";
        /// <summary>
        /// The property is spelled PartsList with a capital L, but it returns the path to
        /// Partslist.png, so the string, not the property name, decides which file loads.
        /// </summary>
        public static string PartsList => "/SellaVia.Design;component/Images/Images_32x32/Partslist.png";
        public static string PDFExport => "/SellaVia.Design;component/Images/Images_32x32/PDFExport.png";
        public static string PlusVersion => "/SellaVia.Design;component/Images/Images_32x32/PlusVersion.png";
        /// <summary>
        /// PageLayout is the only entry in this class that points to a .gif file, so changing the
        /// extension in the string without converting the file breaks the load.
        /// </summary>
        public static string PageLayout => "/SellaVia.Design;component/Images/Images_32x32/PageLayout.gif";
        public static string Preview => "/SellaVia.Design;component/Images/Images_32x32/Preview.png";
        public static string Print => "/SellaVia.Design;component/Images/Images_32x32/Print.png";
        public static string PrintExport => "/SellaVia.Design;component/Images/Images_32x32/PrintExport.png";
        public static string ProjectFolder => "/SellaVia.Design;component/Images/Images_32x32/ProjectFolder.png";
        public static string TenderSpecification => "/SellaVia.Design;component/Images/Images_32x32/TenderSpecification.png";
        public static string Themes => "/SellaVia.Design;component/Images/Images_32x32/Themes.png";
        public static string Tools => "/SellaVia.Design;component/Images/Images_32x32/Tools.png";
        public static string View => "/SellaVia.Design;component/Images/Images_32x32/View.png";
        /// <summary>
        /// The property name and the name of the file it points to share no text, so a search by
        /// file name will not find this property. The GDI class maps the same property to a
        /// resource named after the file.
        /// </summary>
        public static string PARTcommunity => "/SellaVia.Design;component/Images/Images_32x32/CADENAS.png";
    }
}

namespace SellaVia.Design.Images.GDI
{
    /// <summary>
    /// Ready-to-draw flag images for Windows Forms and System.Drawing code. The class names repeat
    /// those in SellaVia.Design.Images.Media. A file that imports both namespaces must qualify them,
    /// or the compiler reports an ambiguous reference.
    /// </summary>
    public static class Flags_32x24
    {
        /// <summary>
        /// Each access calls the Properties.Resources accessor again. This class stores nothing, so
        /// any caching happens in that accessor or in the caller.
        /// </summary>
        public static System.Drawing.Image A => Properties.Resources.A_32x24;
        public static System.Drawing.Image AUS => Properties.Resources.AU_32x24;
        public static System.Drawing.Image BE => Properties.Resources.BE_32x24;
        public static System.Drawing.Image CN => Properties.Resources.CN_32x24;
        /// <summary>
        /// Keeps the same mapping as the string set: BE_FR and BE_NL read the resources named after
        /// the vlag_ files, not resources named after the properties.
        /// </summary>
        public static System.Drawing.Image BE_FR => Properties.Resources.vlag_fr_32x24;
        public static System.Drawing.Image BE_NL => Properties.Resources.vlag_nl_32x24;
        public static System.Drawing.Image CSR => Properties.Resources.CSR_32x24;
        public static System.Drawing.Image EU => Properties.Resources.EU_32x24;
        public static System.Drawing.Image FRA => Properties.Resources.FRA_32x24;
        public static System.Drawing.Image GBR => Properties.Resources.GBR_32x24;
        public static System.Drawing.Image GER => Properties.Resources.GER_32x24;
        public static System.Drawing.Image HUN => Properties.Resources.HUN_32x24;
        public static System.Drawing.Image ITA => Properties.Resources.ITA_32x24;
        public static System.Drawing.Image NL => Properties.Resources.NL_32x24;
        public static System.Drawing.Image NOR => Properties.Resources.NOR_32x24;
        public static System.Drawing.Image PL => Properties.Resources.PL_32x24;
        public static System.Drawing.Image PT => Properties.Resources.PT_32x24;
        public static System.Drawing.Image SPA => Properties.Resources.SPA_32x24;
        public static System.Drawing.Image SWE => Properties.Resources.SWE_32x24;
        public static System.Drawing.Image Swiss => Properties.Resources.Swiss_32x24;
        public static System.Drawing.Image USA => Properties.Resources.USA_32x24;
        public static System.Drawing.Image SKO => Properties.Resources.SKO_32x24;
        public static System.Drawing.Image RU => Properties.Resources.RU_32x24;
    }

    /// <summary>
    /// Holds only DALNONO, while the string-based Icons class also offers a second icon path. A
    /// caller moving from paths to GDI objects cannot rely on the two classes having the same
    /// members.
    /// </summary>
    public static class Icons
    {
        /// <summary>
        /// Returns a System.Drawing.Icon rather than an Image, so it cannot be passed where an
        /// Image is expected without conversion, for example through Icon.ToBitmap.
        /// </summary>
        public static System.Drawing.Icon DALNONO => Properties.Resources.Dalnono;
    }

    /// <summary>
    /// Lists the same twenty names in the same order as the string-based Images_16x16, so an entry
    /// added to one class should be added to the other to keep them aligned.
    /// </summary>
    public static class Images_16x16
    {
        /// <summary>
        /// The resource names carry a size suffix, which keeps same-named images apart inside the
        /// single Properties.Resources class: Help_16x16 and Help_32x32 are both read from it.
        /// </summary>
        public static System.Drawing.Image DefaultLayout => Properties.Resources.DefaultLayout_16x16;
        public static System.Drawing.Image Exit => Properties.Resources.Exit_16x16;
        public static System.Drawing.Image Help => Properties.Resources.Help_16x16;
        public static System.Drawing.Image Mail => Properties.Resources.Mail_16x16;
        public static System.Drawing.Image New => Properties.Resources.New_16x16;
        public static System.Drawing.Image OldLayout => Properties.Resources.OldLayout_16x16;
        public static System.Drawing.Image Open => Properties.Resources.Open_16x16;
        public static System.Drawing.Image Page => Properties.Resources.Page_16x16;
        public static System.Drawing.Image Partslist => Properties.Resources.Partslist_16x16;
        public static System.Drawing.Image Position => Properties.Resources.Position_16x16;
        public static System.Drawing.Image Preview => Properties.Resources.Preview_16x16;
        public static System.Drawing.Image Print => Properties.Resources.Print_16x16;
        public static System.Drawing.Image PrintExport => Properties.Resources.PrintExport_16x16;
        public static System.Drawing.Image ProjectFolder => Properties.Resources.ProjectFolder_16x16;
        public static System.Drawing.Image Redo => Properties.Resources.Redo_16x16;
        public static System.Drawing.Image Save => Properties.Resources.Save_16x16;
        public static System.Drawing.Image SaveAs => Properties.Resources.SaveAs_16x16;
        public static System.Drawing.Image Undo => Properties.Resources.Undo_16x16;
        public static System.Drawing.Image Web => Properties.Resources.Web_16x16;
        public static System.Drawing.Image Refresh => Properties.Resources.Refresh_16x16;
    }

    /// <summary>
    /// Unlike the 16 by 16 pair, this class does not line up with its string counterpart. It has 27
    /// properties against 29, with no OrderForm or PartsList, and it orders PlusVersion, PageLayout
    /// and PDFExport differently. Code moving between the two sets must check that each name
    /// exists.
    /// </summary>
    public static class Images_32x32
    {
        public static System.Drawing.Image ApplyPosition => Properties.Resources.ApplyPosition_32x32;
        public static System.Drawing.Image CAD => Properties.Resources.CAD_32x32;
        public static System.Drawing.Image CADExport => Properties.Resources.CADExport_32x32;
        public static System.Drawing.Image Calculator => Properties.Resources.Calculator_32x32;
        public static System.Drawing.Image DataSheets => Properties.Resources.DataSheets_32x32;
        public static System.Drawing.Image DefaultLayout => Properties.Resources.DefaultLayout_32x32;
        public static System.Drawing.Image DeleteResults => Properties.Resources.DeleteResults_32x32;
        public static System.Drawing.Image DXF => Properties.Resources.DXF_32x32;
        public static System.Drawing.Image Help => Properties.Resources.Help_32x32;
        public static System.Drawing.Image Input => Properties.Resources.Input_32x32;
        public static System.Drawing.Image Keys => Properties.Resources.Keys_32x32;
        public static System.Drawing.Image MergePreview => Properties.Resources.MergePreview_32x32;
        public static System.Drawing.Image MergePrint => Properties.Resources.MergePrint_32x32;
        public static System.Drawing.Image Options => Properties.Resources.Options_32x32;
        public static System.Drawing.Image Page => Properties.Resources.Page_32x32;
        public static System.Drawing.Image PlusVersion => Properties.Resources.PlusVersion_32x32;
        /// <summary>
        /// Reads PageLayout_32x32 through the same Image-typed accessor as the other entries, while
        /// the string set points PageLayout at a .gif file rather than a .png.
        /// </summary>
        public static System.Drawing.Image PageLayout => Properties.Resources.PageLayout_32x32;
        public static System.Drawing.Image PDFExport => Properties.Resources.PDFExport_32x32;
        public static System.Drawing.Image Preview => Properties.Resources.Preview_32x32;
        public static System.Drawing.Image Print => Properties.Resources.Print_32x32;
        public static System.Drawing.Image PrintExport => Properties.Resources.PrintExport_32x32;
        public static System.Drawing.Image ProjectFolder => Properties.Resources.ProjectFolder_32x32;
        public static System.Drawing.Image TenderSpecification => Properties.Resources.TenderSpecification_32x32;
        public static System.Drawing.Image Themes => Properties.Resources.Themes_32x32;
        public static System.Drawing.Image Tools => Properties.Resources.Tools_32x32;
        public static System.Drawing.Image View => Properties.Resources.View_32x32;
        /// <summary>
        /// Reads the resource named after the file rather than after the property. This matches the
        /// file that the string class's property of the same name points to.
        /// </summary>
        public static System.Drawing.Image PARTcommunity => Properties.Resources.CADENAS_32x32;
    }
}
