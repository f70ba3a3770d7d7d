using System;
using System.Windows.Forms;

namespace MRUSampleControlLibrary
{
    /// <summary>
    /// Renders a Mru Menu List on the MruMenuList menu.
    /// </summary>
    public interface IMruMenuListRenderer
    {
        void Render(ToolStripMenuItem mruListMenu, MruMenuListItems mruMenuListItems, int textWidth, EventHandler mruMenuItem_Click);
    }

    /// <summary>
    /// A rendered Mru menu item: shows its number and the file name cut to textWidth characters.
    /// </summary>
    public class MruToolStripMenuItem : ToolStripMenuItem
    {
        private string filename;

        public MruToolStripMenuItem(string filename, int textWidth, int number, EventHandler onClick)
            : base("&" + number + " " + (filename.Length > textWidth ? "..." + filename.Substring(filename.Length - Math.Max(textWidth - 3, 0)) : filename), null, onClick)
        {
            this.filename = filename;
        }

        /// <summary>
        /// Gets the full filename of the Mru item.
        /// </summary>
        public string Filename
        {
            get { return filename; }
        }
    }
}
