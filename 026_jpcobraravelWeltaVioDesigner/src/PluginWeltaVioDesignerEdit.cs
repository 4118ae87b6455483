/*
 * Lets a host application open an existing report-definition file in a new MainFrame window inside
 * the host's MDI form. The host sets Host and then calls a Run overload. The string and array
 * overloads turn a name into a .TRD path and fall through to Run(), which closes the host's other
 * MDI children, checks the license, opens the file and shows the frame. Menu-rebuild requests from
 * the frame are passed back to the host through OnPluginRaiseEvent.
 */
using System;
using System.ComponentModel;
using System.Drawing.Printing;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using kibancommon = jp.co.braravel.KibanSystemCommon;
using formcolorsettings = jp.co.braravel.FormColorSettings;
using ssxmlcommon = jp.co.braravel.SSXMLCommon;
using weltavio = jp.co.braravel.WeltaVio;
using vbutil = jp.co.braravel.VBUtil;
using ssmessagebox = jp.co.braravel.SSMessageBox;
using formerrordialog = jp.co.braravel.SSErrorDialog;
using customcomponent = jp.co.braravel.CustomComponent;
using dbconnect = jp.co.braravel.WeltaVioDBConnect;

namespace jp.co.braravel.WeltaVioDesigner
{
	[GuidAttribute("A89C0CFA-AC66-4962-84D1-856F2324E16B")]
	[LicenseProvider(typeof(SSLicenseProvider.SSLicense_LicenseProviderRegistry))]
	public class PluginWeltaVioDesignerEdit : Plugin.IPlugin, IDisposable
	{

		#region private

		private string _stringDescription = "帳票定義の編集を行う。";
		private string _stringName = "PluginWeltaVioDesignerEdit";
		/// <summary>
		/// The same process code begins the error code shown when Run fails.
		/// </summary>
		private string _stringProcessID = "ZCFM002";
		private string _stringVersion = "1.0";
		private string _stringClassLabel = "PluginWeltaVioDesignerEdit";
		private string _stringMenuNo = "";
		/// <summary>
		/// Nothing in this class assigns it, so ProcessFlag reports false.
		/// </summary>
		private bool _boolProcessFlag = false;

		/// <summary>
		/// Holds the license only while Run sets up the window; the finally block disposes and
		/// clears it.
		/// </summary>
		private License _license = null;

		/// <summary>
		/// Full path read by Run(); it stays empty until Run(string) has supplied a name.
		/// </summary>
		private string _stringFileName = "";

		/// <summary>
		/// Must be set before any Run call, because Run reads HostForm from it.
		/// </summary>
		private Plugin.IPluginHost _host;
		private MainFrame _mainForm;

		#endregion

		public PluginWeltaVioDesignerEdit()
		{
		}

		#region イベント

		// 親たるホストのイベントを動かすためのeventを設定する
		// 静的クラスに対してこのライブラリと使用するホストがイベント駆動することはセキュリティ上好ましくないので
		// ライブラリ側がイベントを発生させてそれをホストが受ける形にした。
		public  event Plugin.PluginRaiseEventHandler OnPluginRaiseEvent;

		#endregion

		#region PluginRaiseEvent

		/// <summary>
		/// Run wires this to the frame's OnMenuReMake, so the frame's sender and arguments reach
		/// the host unchanged.
		/// </summary>
		public void PluginRaiseEvent(object sender, System.EventArgs e)
		{
			// ホストにそのままイベントを流す
			this.OnPluginRaiseEvent(sender, e);
		}

		#endregion

		#region IDisposable(.dtor()) メンバ

		public void Dispose()
		{
		}

		#endregion

		#region Description プロパティの実装
		/// <summary>
		/// プラグインに処理の説明を登録してください
		/// </summary>
		public string Description
		{
			get
			{
				return this._stringDescription;
			}
		}
		#endregion

		#region ClassLabel プロパティの実装
		/// <summary>
		/// プラグインのフォーム名を設定してください
		/// </summary>
		public string ClassLabel
		{
			get
			{
				return this._stringClassLabel;
			}
		}
		#endregion

		#region Host プロパティの実装
		/// <summary>
		/// プラグインにHostするオブジェクトを規定する
		/// </summary>
		public Plugin.IPluginHost Host
		{
			set
			{
				this._host = value;
			}
			get
			{
				return this._host;
			}
		}
		#endregion

		#region MenuNo プロパティの実装
		/// <summary>
		/// メニュー番号、指定しなければ文字列長0
		/// </summary>
		public string MenuNo
		{
			get
			{
				return this._stringMenuNo;
			}
		}
		#endregion

		#region Name プロパティの実装
		public string Name
		{
			get
			{
				return this._stringName;
			}
		}
		#endregion

		#region ProcessFlag プロパティの実装

		public bool ProcessFlag
		{
			get
			{
				return this._boolProcessFlag;
			}
		}
		#endregion

		#region ProcessID プロパティの実装
		public string ProcessID
		{
			get
			{
				return this._stringProcessID;
			}
		}
		#endregion

		#region Version プロパティの実装
		public string Version
		{
			get
			{
				return this._stringVersion;
			}
		}
		#endregion

		#region Run メソッドの実装
		public void Run()
		{
			try
			{
				// Closing every existing MDI child first leaves the new frame as the only document
				// window in the host.
				foreach (Form f in _host.HostForm.MdiChildren)
				{
					f.Close();
				}

				//オブジェクトを生成する時にライセンスを確認する
				_license = LicenseManager.Validate(typeof(PluginWeltaVioDesignerEdit), this);

				this._mainForm = new MainFrame();

				// OnMenuReMakeを追加
				this._mainForm.OnMenuReMake +=new EventHandler(PluginRaiseEvent);

				_mainForm.MdiParent = this._host.HostForm;

				// The frame is displayed only when Open reports success.
				if (this._mainForm.Open(this._stringFileName))
				{
					this._mainForm.Show();
				}
			}
			catch(System.Exception ex)
			{
				// Any failure in the setup above, license validation included, is reported with
				// this code and the exception.
				formerrordialog.Form_ErrorCodeDialog dialog = new formerrordialog.Form_ErrorCodeDialog("ZCFM002-00002", null, ex);
				dialog.ShowDialog();

			}
			finally
			{
				// Runs on success and on failure, so the license is released once setup ends.
				if (_license != null)
				{
				    _license.Dispose();
					_license = null;
				}
			}
		}

		#endregion

		#region Run メソッドの実装

		public void Run(string stringFileName)
		{
			// For example, a name of A01 becomes the startup folder followed by
			// \DATA\ちょうひょうくん\帳票定義\A01.TRD.
			_stringFileName = System.Windows.Forms.Application.StartupPath + "\\DATA\\ちょうひょうくん\\帳票定義\\" + stringFileName +".TRD";

			this.Run();
		}

		#endregion

		#region Run メソッドの実装
		public void Run(string[] stringOptions)
		{
			// Only the first option is used; an empty array throws before Run is reached.
			this.Run(stringOptions[0]);
		}
		#endregion
	}
}
