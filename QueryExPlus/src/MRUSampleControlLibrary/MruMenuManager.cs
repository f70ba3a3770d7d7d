using System;
using System.Configuration;
using System.Collections;
using System.Collections.Generic;
using System.Windows.Forms;

namespace MRUSampleControlLibrary
{
    public class InMenuMruMenuListRender : IMruMenuListRenderer
    {
        #region IMruMenuListRenderer Members

        /// <summary>
        /// Render the Mru Menu List as native menus on the MruMenuList menu.
        /// </summary>
        /// <param name="mruListMenu">The MruListMenu to render the list at.</param>
        /// <param name="mruMenuListItems">The MruMenuListItems to render.</param>
        /// <param name="textWidth">The maximum number of characters in the rendered file name.</param>
        /// <param name="mruMenuItem_Click">The EventHandler that will handle the Click events on the rendered Mru menu items.</param>
        public void Render(System.Windows.Forms.ToolStripMenuItem mruListMenu, MruMenuListItems mruMenuListItems, int textWidth, EventHandler mruMenuItem_Click)
        {
            //// Remove previous MRU items
            ToolStripDropDownMenu dropDownMenu = (ToolStripDropDownMenu)mruListMenu.Owner;

            int mruMenuListMenuIndex = dropDownMenu.Items.IndexOf(mruListMenu);
            for (int index = dropDownMenu.Items.Count - 1; index > mruMenuListMenuIndex; index--)
            {
                if (dropDownMenu.Items[index] is MruToolStripMenuItem)
                {
                    dropDownMenu.Items.RemoveAt(index);
                }
            }

            mruListMenu.Enabled = false;
            mruListMenu.Visible = true;

            if (mruMenuListItems.Count > 0)
            {
                for (int index = 0; index < mruMenuListItems.Count; index++)
                {
                    string filename = mruMenuListItems[index];
                    MruToolStripMenuItem mruMenuItem = new MruToolStripMenuItem(filename, textWidth, index + 1, mruMenuItem_Click);

                    // Insert the Mru Menu List item just below the ListHead menu
                    dropDownMenu.Items.Insert(mruMenuListMenuIndex + index + 1, mruMenuItem);
                }
                mruListMenu.Enabled = true;
                mruListMenu.Visible = false;
            }
        }
        #endregion
    }

    public class InSubMenuMruMenuListRender : IMruMenuListRenderer
    {
        #region IMruMenuListRenderer Members

        /// <summary>
        /// Render the Mru Menu List as native menus on the MruMenuList menu.
        /// </summary>
        /// <param name="mruListMenu">The MruListMenu to render the list at.</param>
        /// <param name="mruMenuListItems">The MruMenuListItems to render.</param>
        /// <param name="textWidth">The maximum number of characters in the rendered file name.</param>
        /// <param name="mruMenuItem_Click">The EventHandler that will handle the Click events on the rendered Mru menu items.</param>
        public void Render(System.Windows.Forms.ToolStripMenuItem mruListMenu, MruMenuListItems mruMenuListItems, int textWidth, EventHandler mruMenuItem_Click)
        {
            mruListMenu.DropDownItems.Clear();
            mruListMenu.Enabled = false;

            if (mruMenuListItems.Count > 0)
            {
                for (int index = 0; index < mruMenuListItems.Count; index++)
                {
                    string filename = mruMenuListItems[index];
                    MruToolStripMenuItem mruMenuItem = new MruToolStripMenuItem(filename, textWidth, index + 1, mruMenuItem_Click);

                    
                    mruListMenu.DropDownItems.Add(mruMenuItem);				
                }
                mruListMenu.Enabled = true;
            }
        }
        #endregion
    }

    #region MruMenuItemClickEventArgs class
    /// <summary>
    /// The MruMenuItemClickEventArgs are passed as parameters by the MruMenuManager.MruMenuItemClick event.
    /// </summary>
    public class MruMenuItemClickEventArgs
    {
        private string filename;

        public MruMenuItemClickEventArgs(string filename)
        {
            this.filename = filename;
        }

        /// <summary>
        /// Gets the filename of the Mru menu item clicked.
        /// </summary>
        public string Filename
        {
            get { return filename; }
        }
    }
    #endregion

    #region MruMenuListItems class
    /// <summary>
    /// This class contains the a List<string> and a maximum number of items that
    /// the Mru menu items list should contain.
    /// </summary>
    public class MruMenuListItems : List<string>
    {
        private int maximumItems;

        public MruMenuListItems(int maximumItems)
        {
            this.maximumItems = maximumItems;
        }

        /// <summary>
        /// Gets or sets the maximum number of Mru items.
        /// </summary>
        public int MaximumItems
        {
            get { return maximumItems; }
            set 
            { 
                maximumItems = value;
                TrimToMaximumItems();
            }
        }

        /// <summary>
        /// Insert the value in the begining of the Mru menu items list.
        /// </summary>
        /// <param name="value">The Mru item to be added.</param>
        /// <returns>If the item is already on the top of the list, the return value will be -1.</returns>
        public int Add(string value)
        {
            int index = IndexOf(value);
            if (index == 0) return -1;

            if (index > 0) RemoveAt(index);

            Insert(0, value);
            TrimToMaximumItems();

            return 0;
        }

        private void TrimToMaximumItems()
        {
            if (Count > maximumItems)
            {
                for (int i = Count - 1; i >= maximumItems; i--)
                {
                    RemoveAt(maximumItems);
                }
            }
        }
    }
    #endregion

    #region MruMenuManagerSettings
    /// <summary>
    /// This class is responsible for storing the Mru items in a user-level application settings xml file.
    /// </summary>
    class MruMenuManagerSettings : ApplicationSettingsBase
    {
        /// <summary>
        /// Initializes a new instance of the MruMenuManagerSettings class.
        /// </summary>
        /// <param name="owner">The IComponent that owns the settings.</param>
        /// <param name="settingsKey">The key of the settings.</param>
        public MruMenuManagerSettings(System.ComponentModel.IComponent owner, string settingsKey) : base(owner, settingsKey)
        {
        }

        /// <summary>
        /// Gets or sets the Mru items.
        /// </summary>
        [UserScopedSetting()]
        public ArrayList MruListItems
        {
            get
            {
                return ((System.Collections.ArrayList)this["MruListItems"]);
            }
            set
            {
                this["MruListItems"] = value;
            }
        }
    }
    #endregion
}
