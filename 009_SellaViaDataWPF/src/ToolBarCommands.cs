/*
 * Declares the toolbar and menu actions as shared static commands, each routed command named after
 * itself and owned by this class, so that XAML and code bind their handlers to the same instances.
 */
using System.Windows.Input;

namespace SellaVia.Data.WPF
{
    public static class ToolBarCommands
    {
        public static readonly RoutedUICommand NewComponent = new RoutedUICommand("NewComponent", "NewComponent", typeof(ToolBarCommands));
        /// <summary>
        /// Unlike the other commands, NewPosition is a settable ICommand with no initial value, so
        /// it stays null until some code assigns it.
        /// </summary>
        public static ICommand NewPosition { get; set; }
        public static readonly RoutedUICommand Delete = new RoutedUICommand("Delete", "Delete", typeof(ToolBarCommands));
        public static readonly RoutedUICommand Cut = new RoutedUICommand("Cut", "Cut", typeof(ToolBarCommands));
        public static readonly RoutedUICommand Copy = new RoutedUICommand("Copy", "Copy", typeof(ToolBarCommands));
        public static readonly RoutedUICommand Insert = new RoutedUICommand("Insert", "Insert", typeof(ToolBarCommands));
        public static readonly RoutedUICommand Edit = new RoutedUICommand("Edit", "Edit", typeof(ToolBarCommands));
        public static readonly RoutedUICommand FindNext = new RoutedUICommand("FindNext", "FindNext", typeof(ToolBarCommands));
        public static readonly RoutedUICommand FindPrevious = new RoutedUICommand("FindPrevious", "FindPrevious", typeof(ToolBarCommands));

        static ToolBarCommands()
        {
            // The static constructor runs before the class is first used, so the F2 gesture is
            // attached to Edit before any binding to that command takes effect.
            Edit.InputGestures.Add(new KeyGesture(Key.F2));
        }
    }
}
