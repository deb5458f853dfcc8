/*
 * Draws a drag outline that follows the mouse: a rectangle the size of the adorned tree view item,
 * with small circles at its corners. The mouse position is recorded once at construction. Each
 * SetOffset call moves the outline by the distance between the given point and that start, then
 * asks the adorner layer to redraw.
 */
using System.Windows.Documents;
using System.Windows.Media;
using System.Windows;
using System.Windows.Controls;

namespace SellaVia.Data.WPF
{
    internal class MoveItemAdorner : Adorner
    {
        public MoveItemAdorner(TreeView treeView, TreeViewItem adornedElement)
            : base(adornedElement)
        {
            // Because the start point is taken relative to the tree view, SetOffset must be given
            // points in the tree view's coordinates.
            Point mousePosition = MouseUtilities.GetMousePosition(treeView);
            mouseLeft = mousePosition.X;
            mouseTop = mousePosition.Y;

            this.treeView = treeView;
        }


        public void SetOffset(double left, double top)
        {
            // Example: with a start of (40, 100), SetOffset(55, 130) gives offsets (15, 30), so
            // the outline is drawn 15 right and 30 down of the item.
            this.offsetX = left - this.mouseLeft;
            this.offsetY = top - this.mouseTop;
            UpdateLocation();
        }


        protected override void OnRender(DrawingContext drawingContext)
        {
            // The rectangle begins at the item's top-left with its measured size and is then
            // shifted by the current offset.
            Rect renderRect = new Rect(this.AdornedElement.DesiredSize);
            renderRect.X += this.offsetX;
            renderRect.Y += this.offsetY;

            SolidColorBrush renderBrush = new SolidColorBrush(Colors.Transparent);
            Pen renderPen = new Pen(new SolidColorBrush(Colors.Black), 1);
            double renderRadius = 3.0;

            drawingContext.DrawEllipse(renderBrush, renderPen, renderRect.TopLeft, renderRadius, renderRadius);
            drawingContext.DrawEllipse(renderBrush, renderPen, renderRect.TopRight, renderRadius, renderRadius);
            drawingContext.DrawEllipse(renderBrush, renderPen, renderRect.BottomLeft, renderRadius, renderRadius);
            drawingContext.DrawEllipse(renderBrush, renderPen, renderRect.BottomRight, renderRadius, renderRadius);
            drawingContext.DrawRectangle(renderBrush, renderPen, renderRect);
        }


        private void UpdateLocation()
        {
            // Parent stays null until the adorner is added to a layer, so offsets set before then
            // take effect only on the first render.
            AdornerLayer adornerLayer = this.Parent as AdornerLayer;
            if (adornerLayer != null)
            {
                adornerLayer.Update(this.AdornedElement);
            }
        }


        private double mouseLeft;
        private double mouseTop;
        private TreeView treeView;
        private double offsetX;
        private double offsetY;
    }
}
