/*
 * Implements an IPlugin whose state is only the host reference and an optional menu item.
 * Initialize or the Host setter stores the host, and the Host getter returns it. The Run overloads
 * and ShowSetupDialog do nothing, and the menu click handler forwards to the parameterless Run.
 * The descriptive properties return fixed values, except Version, which comes from the assembly.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using jp.co.braravel.Plugin;

namespace CountChars
{
	/// <summary>
	/// CountChars の概要の説明
	/// </summary>
	public class CountChars : IPlugin
	{
        /// <summary>
        /// OnPluginRaiseEvent イベント
        /// </summary>
        public event PluginRaiseEventHandler OnPluginRaiseEvent;

        /// <summary>
        /// プラグインホストオブジェクト
        /// </summary>
        private IPluginHost _host;

		private MenuItem _mainMenuItem;

        public CountChars()
        {
        }
        /// <summary>
        /// Disposes the menu item only when one is set, so Dispose with no item does nothing.
        /// </summary>
        public void Dispose()
        {
            if (_mainMenuItem != null)
                _mainMenuItem.Dispose();
        }

        /// <summary>
        /// Overwrites any host previously set through the Host property.
        /// </summary>
        public void Initialize(IPluginHost host)
        {
            this._host = host;
        }

        public void Run()
        {
        }

        public void Run(string stringge)
        {
        }

        public void Run(string[] strings)
        {
        }

        /// <summary>
        /// Ignores sender and event arguments and calls the parameterless Run.
        /// </summary>
        private void _mainMenuItem_Click(object sender, System.EventArgs e)
        {
            Run();
        }

        public void ShowSetupDialog()
        {
        }

        /// <summary>
        /// ClassLabel プロパティ
        /// </summary>
        public string ClassLabel
        {
            get { return ""; }
        }

        public string Description
        {
            get { return ""; }
        }

        public bool HasSetupDialog
        {
            get { return false; }
        }

        public IPluginHost Host
        {
            get { return _host; }
            set { _host = value; }
        }

        public string MenuNo
        {
            get { return "hh"; }
        }

        public string Name
        {
            get { return ""; }
        }

        public bool ProcessFlag
        {
            get { return false; }
        }

        public string ProcessID
        {
            get { return "ID"; }
        }

        public string Version
        {
            // Reads the executing assembly's version again on every get.
            get {
                System.Reflection.Assembly assembly = System.Reflection.Assembly.GetExecutingAssembly();
                return assembly.GetName().Version.ToString();
            }
        }
    }
}
