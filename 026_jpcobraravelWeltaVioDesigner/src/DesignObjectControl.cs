/*
 * Declares a void delegate type whose handlers receive the tree view event arguments from
 * System.Windows.Forms.
 */
using System.Windows.Forms;

using jp.co.braravel.WeltaVio;

using FormColor = jp.co.braravel.FormColorSettings.FormColorSetting;

namespace jp.co.braravel.WeltaVioDesigner
{
    public delegate void AfterCustomSelectHandler(System.Windows.Forms.TreeViewEventArgs e);
}
