using System;
using System.Collections;

namespace jp.co.braravel.Plugin
{
	// 発生イベント用デリゲート型
	public delegate void PluginRaiseEventHandler( object sender, EventArgs e);

	/// <summary>
	/// IPluginCollection の概要の説明です。
	/// </summary>
	public class IPluginCollection : CollectionBase
	{

		/// <summary>
		/// PlugIn発生事象
		/// </summary>
		public event PluginRaiseEventHandler OnPluginRaiseEvent;
	  
		public IPluginCollection()
		{
		}

		/// <summary>
		/// プラグインオブジェクトを追加
		/// </summary>
		/// <param name="pluginAdd">プラグインオブジェクト</param>
		public virtual void Add(IPlugin pluginAdd)
		{
			// A null entry is still stored; only the event subscription is skipped.
			if( pluginAdd != null)
			{
				// pluginのイベントハンドラを設定
				// OnPluginRaiseEventイベントが発生したら呼返す
				pluginAdd.OnPluginRaiseEvent += new PluginRaiseEventHandler( pluginAdd_OnPluginRaiseEvent);
			}
			InnerList.Add( pluginAdd);
		}

		/// <summary>
		/// プラグインオブジェクトをまとめて追加
		/// </summary>
		/// <param name="pluginsAdd">プラグインオブジェクトの配列</param>
		public virtual void AddRange(IPlugin[] pluginsAdd)
		{
			foreach( IPlugin plugin in pluginsAdd)
			{
				// pluginのイベントハンドラを設定
				// OnPluginRaiseEventイベントが発生したら呼返す
				plugin.OnPluginRaiseEvent += new PluginRaiseEventHandler( pluginAdd_OnPluginRaiseEvent);
				InnerList.Add( plugin);
			}
		}

		/// <summary>
		/// 指定したプラグインを検索します
		/// </summary>
		/// <param name="pluginSearch">
		/// 検索するプラグインオブジェクト
		/// </param>
		/// <returns>含まれている場合は true</returns>
		public virtual bool Contains(IPlugin pluginSearch)
		{
			return InnerList.Contains(pluginSearch);
		}

		/// <summary>
		/// 該当プラグインオブジェクトのリスト上の位置を取得します
		/// </summary>
		/// <param name="pluginSearch">検索するプラグインオブジェクト</param>
		/// <returns>リスト上の位置</returns>
		public virtual int IndexOf(IPlugin pluginSearch)
		{
			return InnerList.IndexOf(pluginSearch);
		}

		/// <summary>
		/// プラグインオブジェクトを指定した位置に挿入します
		/// </summary>
		/// <param name="intIndex">挿入位置</param>
		/// <param name="PluginInsert">挿入するプラグインオブジェクト</param>
		public virtual void Insert( int intIndex, IPlugin PluginInsert)
		{
			PluginInsert.OnPluginRaiseEvent += new PluginRaiseEventHandler( pluginAdd_OnPluginRaiseEvent);
			InnerList.Insert( intIndex, PluginInsert);
		}

		/// <summary>
		/// 指定したプラグインの後にプラグインオブジェクトを挿入します
		/// </summary>
		/// <param name="itemAfter">基準プラグインオブジェクト</param>
		/// <param name="item">挿入するプラグインオブジェクト</param>
		public virtual void InsertAfter(IPlugin itemAfter, IPlugin item)
		{
			int intPos = InnerList.IndexOf(itemAfter);
			// With an empty list or a missing itemAfter, IndexOf gives -1. On an empty list Count
			// - 1 is also -1, so the item is appended. A missing item in a non-empty list goes to
			// position 0.
			if(intPos == InnerList.Count - 1)
			{
				// Append through Add so that the event forwarding is also attached.
				Add(item);
				return;
			}
			Insert(intPos + 1, item);
		}

		/// <summary>
		/// 指定したプラグインの前にプラグインオブジェクトを挿入します
		/// </summary>
		/// <param name="itemBefore">基準プラグインオブジェクト</param>
		/// <param name="item">挿入するプラグインオブジェクト</param>
		public virtual void InsertBefore(IPlugin itemBefore, IPlugin item)
		{
			Insert(InnerList.IndexOf(itemBefore), item);
		}

		/// <summary>
		/// 指定したプラグインを詰まります
		/// </summary>
		/// <param name="pluginRemove">詰めるプラグインオブジェクト</param>
		public virtual void Remove(IPlugin pluginRemove)
		{
			InnerList.Remove(pluginRemove);
		}

		/// <summary>
		/// プラグインオブジェクトを並べ替えます
		/// </summary>
		public virtual void Sort()
		{
			// Without a comparer, ArrayList.Sort needs every item to implement IComparable.
			InnerList.Sort();
		}

		/// <summary>
		/// プラグインオブジェクトを指定した方法で並び替えます
		/// </summary>
		/// <param name="comparer">比較方法</param>
		public virtual void Sort(IComparer comparer)
		{
			InnerList.Sort(comparer);
		}

		/// <summary>
		/// プラグインオブジェクトを指定index順に呼ブします
		/// </summary>
		/// <param name="index">index情報</param>
		/// <returns>プラグインオブジェクト</returns>
		public IPlugin this[ int index]
		{
			get
			{
				return (IPlugin)InnerList[ index];
			}
		}

		/// <summary>
		/// プラグインオブジェクトをメニューNoを元に呼ブします
		/// </summary>
		/// <param name="stringMenuNo">プラグインのメニューNo情報</param>
		/// <returns>プラグインオブジェクト</returns>
		public IPlugin this[ string stringMenuNo]
		{
			get
			{
				IPlugin pluginGet = null;
				foreach( IPlugin plugin in InnerList)
				{
					// Returns the first plugin in list order whose MenuNo matches; null when none
					// matches.
					if( plugin.MenuNo.Equals( stringMenuNo))
					{
						return plugin;
					}
				}

				return pluginGet;
			}
		}

		/// <summary>
		/// One shared handler relays the events of every plugin added through Add, AddRange or
		/// Insert.
		/// </summary>
		private void pluginAdd_OnPluginRaiseEvent(object sender, EventArgs e)
		{

			// プラグイン自らが発生するイベントをプラグインを使用するクラスに伝搬
			PluginRaiseEventHandler handler = this.OnPluginRaiseEvent;
			// Copy the handler to a local first so that a subscriber leaving between the null
			// check and the call cannot leave a null to invoke. The sender passed on is the
			// originating plugin, not this list.
			if( handler != null)
			{
				handler( sender, e);
			}
		}
	}
}
