using System;
using System.Text;
using System.Windows.Forms;

namespace UtilCSharp
{
    /// <summary>
    /// Copies the rows of a DataGrid to the clipboard as text: the column headers, then one line
    /// per row, cells separated by tabs, so spreadsheets paste it as a table.
    /// </summary>
    public class DataGridToClipboard
    {
        public void CopyDGtoClipboard(DataGrid grid)
        {
            if (grid.DataSource == null) return;
            CurrencyManager cm = (CurrencyManager)grid.BindingContext[grid.DataSource, grid.DataMember];
            StringBuilder sb = new StringBuilder();
            int columns;
            if (grid.TableStyles.Count > 0)
            {
                // The table style gives the columns shown, in their order, with their headers.
                GridColumnStylesCollection styles = grid.TableStyles[0].GridColumnStyles;
                columns = styles.Count;
                for (int c = 0; c < columns; c++)
                    sb.Append(c > 0 ? "\t" : "").Append(styles[c].HeaderText);
            }
            else
            {
                var props = cm.GetItemProperties();
                columns = props.Count;
                for (int c = 0; c < columns; c++)
                    sb.Append(c > 0 ? "\t" : "").Append(props[c].Name);
            }
            sb.Append("\r\n");
            for (int r = 0; r < cm.Count; r++)
            {
                for (int c = 0; c < columns; c++)
                    sb.Append(c > 0 ? "\t" : "").Append(Convert.ToString(grid[r, c]));
                sb.Append("\r\n");
            }
            Clipboard.SetDataObject(sb.ToString(), true);
        }
    }
}
