using System;
using System.Windows.Forms;

namespace jp.co.braravel.Plugin
{
	/// <summary>
	/// IPluginHost の概要の説明です。
	/// </summary>
	public interface IPluginHost : IDisposable
	{

		/// <summary>
		/// 管理しているホストフォーム情報を取得します
		/// </summary>
		Form HostForm{get;}

		/// <summary>
		/// プラグインオブジェクトの指定メッセージを表示します
		/// </summary>
		/// <param name="plugin">プラグインオブジェクト情報</param>
		/// <param name="stringMessage">表示メッセージ</param>
		void ShowMessage(IPlugin plugin, string stringMessage);

		/// <summary>
		/// ログインしている法人コード・作業者・権限・ユーザー情報と起動オプションを取得・設定します
		/// </summary>
		string HojinCode{get;set;}
		string WorkerCode{get;set;}
		string WorkerName{get;set;}
		string UserPower{get;set;}
		string UserID{get;set;}
		string PassWord{get;set;}
		string[] Options{get;set;}
	}
}
