/*
 * Checks that IPluginCollection passes on each member plugin's OnPluginRaiseEvent, whether the
 * plugin came in through Add or InsertBefore, and that the plugin is the sender. Raise reads the
 * event's private backing delegate by reflection and invokes it. The delegate is non-null here
 * only because the collection has subscribed to the plugin.
 */
using System;
using System.Reflection;
using jp.co.braravel.Plugin;
using Xunit;

public class PluginTests
{
    // CountChars never raises its event itself: the test raises it through the event's field.
    static void Raise(IPlugin plugin, EventArgs e)
    {
        ((PluginRaiseEventHandler)typeof(CountChars.CountChars).GetField("OnPluginRaiseEvent", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(plugin))(plugin, e);
    }

    [Fact]
    public void CollectionRelaysEventsOfAddedAndInsertedPlugins()
    {
        IPluginCollection plugins = new IPluginCollection();
        IPlugin first = new CountChars.CountChars();
        IPlugin before = new CountChars.CountChars();
        plugins.Add(first);
        // InsertBefore places the new plugin ahead of first, at index 0.
        plugins.InsertBefore(first, before);
        object seenSender = null;
        int count = 0;
        plugins.OnPluginRaiseEvent += (sender, e) => { seenSender = sender; count++; };

        Raise(first, EventArgs.Empty);
        Assert.Same(first, seenSender);
        Raise(before, EventArgs.Empty);
        Assert.Same(before, seenSender);
        // Each raise reaches the collection's handler exactly once.
        Assert.Equal(2, count);
        Assert.Same(before, plugins[0]);
    }
}
