/*
 * Declares two void delegate types: one passes a design tool type and a rectangle, the other
 * passes a selection as an ArrayList.
 */
using System.Drawing;
using System.Drawing.Imaging;
using System.Collections;
using System.Windows.Forms;

using FormColor = jp.co.braravel.FormColorSettings.FormColorSetting;

namespace jp.co.braravel.WeltaVioDesigner
{
    public delegate void AddObjectHandler(DesignPane.DesignToolType toolType, System.Drawing.Rectangle rect);
    /// <summary>
    /// The ArrayList is untyped, so handlers must cast each element they read.
    /// </summary>
    public delegate void SelectionChangedHandler(ArrayList obj);
}
