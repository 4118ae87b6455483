/*
 * Implements a host plugin that opens a search-form-definition designer for a new document: the
 * host reads its identity strings through read-only properties and sets Host before calling Run.
 * Run closes every MDI child of the host form, validates a license, then creates a MainFrame as a
 * new MDI child, shows it and calls NewDoc. The frame's OnMenuReMake is forwarded to this plugin's
 * OnPluginRaiseEvent, so host subscribers hear about menu rebuilds.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Runtime.InteropServices;
using System.Windows.Forms;

using jp.co.braravel.Plugin;

namespace jp.co.braravel.CyriVioDesigner {
	/// <summary>
	/// The COM Guid gives the class a fixed identity, and the license-provider attribute names the
	/// provider type that LicenseManager uses for licenses on this type.
	/// </summary>
	[Guid("14F85AEA-6F9C-4762-A4ED-B351528128CB")]
	[LicenseProvider(typeof(jp.co.braravel.SSLicenseProvider.SSLicense_LicenseProviderRegistry))]
	public class PluginCyriVioDesignerNew: jp.co.braravel.Plugin.IPlugin, System.IDisposable {
		public event jp.co.braravel.Plugin.PluginRaiseEventHandler OnPluginRaiseEvent ;

		protected string m_stringDescription = "検索フォーム定義の新規作成を行う。" ;		// プラグインの説明
		protected string m_stringName = "PluginCyriVioDesignerNew" ;		// プラグインの名前
		protected string m_stringProcessID = "ZBFM003" ;		// プラグインの情報
		protected string m_stringVersion = "1.0" ;		// プラグインのバージョン
		protected string m_stringClassLabel = "PluginCyriVioDesignerNew";
		protected string m_stringMenuNo = "";
		protected bool m_isProcessFlag = false;	// プロセスのフラグ(メインメニューで聞いて他フォームの起動があったら死ぬ)
		protected System.ComponentModel.License m_license = null;

		/*============================================================================*/
		/* protected変数															  */
		/*============================================================================*/
		protected jp.co.braravel.Plugin.IPluginHost m_host;
		protected MainFrame m_mainForm;

		//プラグインイベント
		public void PluginRaiseEvent(object sender, System.EventArgs e) {
			// There is no null check, so a host must subscribe to OnPluginRaiseEvent before
			// MainFrame raises OnMenuReMake.
			OnPluginRaiseEvent(sender, e);
		}

		/*============================================================================*/
		/* public変数																  */
		/*============================================================================*/
		/// <summary>
		/// プラグインの説明
		/// </summary>
		public string Description {
			get {
				return m_stringDescription;
			}
		}

		/// <summary>
		/// プラグインメニューに表示する文字列
		/// </summary>
		/// <returns></returns>
		public string ClassLabel {
			get {
				return m_stringClassLabel;
			}
		}

		/// <summary>
		/// ホストアプリケーション
		/// </summary>
		public jp.co.braravel.Plugin.IPluginHost Host {
			get {
				return m_host;
			}
			set {
				m_host = value;
			}
		}

		/// <summary>
		/// プログラムID  
		/// メニューパラメータファイルに登録するときの、プログラムIDとして利用する  
		/// </summary>
		public string MenuNo {
			get {
				return m_stringMenuNo;
			}
		}
		/// <summary>
		/// プラグインの名前   
		/// ホストアプリケーションが、プラグインを識別するための一意な名前  
		/// </summary>
		public string Name {
			get {
				return m_stringName;
			}
		}

		/// <summary>
		/// プロセスが起動しているのかのフラグ
		/// ホスト側でメインメニューを使うための制御用
		/// </summary>
		public bool ProcessFlag {
			get {
				return m_isProcessFlag;
			}
		}

		/// <summary>
		/// プロセスID  
		/// </summary>
		public string ProcessID {
			get {
				return m_stringProcessID;
			}
		}

		/// <summary>
		/// プラグインのバージョン   
		/// </summary>
		public string Version {
			get {
				return m_stringVersion;
			}
		}

		/*============================================================================*/
		/* publicメソッド															  */
		/*============================================================================*/

		/// <summary>
		/// プラグインの実行   
		/// </summary>
		public void Run() {

			try {

				// MdiChildren returns an array, so closing forms inside the loop does not disturb
				// the iteration; the designer opens into an empty MDI area.
				foreach (Form f in m_host.HostForm.MdiChildren) {
					f.Close();
				}

				// Validation is made against the type PluginCyriVioDesignerEdit rather than
				// this class. If it throws, no designer window is opened and the catch shows the
				// exception text instead.
				m_license = System.ComponentModel.LicenseManager.Validate(typeof(PluginCyriVioDesignerEdit), this);

				m_mainForm = new MainFrame();

				// Subscribing before Show means menu-remake notifications raised once the frame is
				// visible reach the host.
				m_mainForm.OnMenuReMake += new System.EventHandler(PluginRaiseEvent);

				m_mainForm.MdiParent = m_host.HostForm;
				m_mainForm.Show();
				m_mainForm.NewDoc();

			} catch (Exception e) {
				SSMessageBox.Show(e.ToString());
			} finally {
				// m_license is still null when Validate throws, so disposal only happens after a
				// successful validation, and resetting it keeps a later Run from disposing it
				// again.
				if (m_license != null) {
					m_license.Dispose();
					m_license = null;
				}
			}
		}

		protected string m_stringFileName = "";
		public void Run(String stringFileName) {
			// For a name "abc" this stores StartupPath, then the fixed DATA subfolders, then
			// "abc.KFD".
			m_stringFileName = System.Windows.Forms.Application.StartupPath + @"\DATA\けんさくくん\検索フォーム定義\" + stringFileName + ".KFD";
			Run();
		}

		/// <summary>
		/// プラグインの実行   
		/// </summary>
		public void Run(string[] stringOptions) {
			// An empty array throws IndexOutOfRangeException here, outside Run's try, so the host
			// sees it rather than a message box.
			Run(stringOptions[0]);
		}

		/// <summary>
		/// プラグイン終了時の処理
		/// </summary>
		public void Dispose() {
		}

	}
}
