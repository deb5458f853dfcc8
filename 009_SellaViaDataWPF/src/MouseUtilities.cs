/*
 * Reads the cursor's screen position through the Win32 GetCursorPos call and converts it into
 * coordinates relative to a given WPF visual.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;

namespace SellaVia.Data.WPF
{
    public class MouseUtilities
    {
        [StructLayout(LayoutKind.Sequential)]
        private struct Win32Point
        {
            public Int32 X;
            public Int32 Y;
        };
        [DllImport("user32.dll")]
        private static extern bool GetCursorPos(ref Win32Point pt);

        [DllImport("user32.dll")]
        private static extern bool ScreenToClient(IntPtr hwnd, ref Win32Point pt);

        public static Point GetMousePosition(Visual relativeTo)
        {
            Win32Point mouse = new Win32Point();
            GetCursorPos(ref mouse);
            // If GetCursorPos fails, the point keeps its zero starting values. PointFromScreen
            // throws when the visual is not connected to a presentation source.
            return relativeTo.PointFromScreen(new Point(mouse.X, mouse.Y));
        }
    }
}
