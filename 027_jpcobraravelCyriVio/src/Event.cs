using System;
using System.Drawing;

namespace jp.co.braravel.CyriVio
{
    // Define the delegate signature for handling Page Size change events.
    public delegate void PageSizeChangedHandler(object sender);

    // Define the delegate signature for handling Page Layout change events 
    // (portrait/landscape).
    public delegate void PageLayoutChangedHandler(object sender);

    // Define the delegate signature for handling Page Margins change events.
    public delegate void MarginsChangedHandler(object sender);

    // Define the delegate signature for handling parameter modification events.
    public delegate void ParametersModified_EventHandler(object sender, ParameterModifiedEventArgs EventArgs);

}
