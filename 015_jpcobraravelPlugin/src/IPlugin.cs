using System;
using System.Windows.Forms;

namespace jp.co.braravel.Plugin
{
	/// <summary>
	/// IPlugin の概要の説明です。
	/// </summary>
	public interface IPlugin : IDisposable
	{
		// プラグイン発生イベント定義
		event PluginRaiseEventHandler OnPluginRaiseEvent;

		/// <summary>
		/// プラグイン名情報
		/// </summary>
		string Name{get;}

		/// <summary>
		/// プロセスID
		/// </summary>
		string ProcessID{get;}

		/// <summary>
		/// メニューID情報
		/// </summary>
		string MenuNo{get;}

		/// <summary>
		/// クラス名情報
		/// </summary>
		string ClassLabel{get;}

		/// <summary>
		/// フォーム表示指定・無視（表示：true）
		/// </summary>
		bool ProcessFlag{get;}

		/// <summary>
		/// プラグインのバージョン情報
		/// </summary>
		string Version{get;}

		/// <summary>
		/// プラグインの説明情報
		/// </summary>
		string Description{get;}

		/// <summary>
		/// ホストフォーム情報
		/// </summary>
		IPluginHost Host{get; set;}

		/// <summary>
		/// プラグインの指定処理を実行
		/// </summary>
		void Run();

		/// <summary>
		/// プラグインの指定処理を指定オプションで実行
		/// </summary>
		/// <param name="stringOption">実行オプションinformation</param>
		void Run( string stringOption);

		/// <summary>
		/// プラグインの指定処理を指定オプションで実行
		/// </summary>
		/// <param name="stringOptions">実行オプションinformation</param>
		void Run( string[] stringOptions);
	}
}
