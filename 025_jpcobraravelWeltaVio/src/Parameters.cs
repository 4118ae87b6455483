/*
 * A typed collection of Parameter objects built on CollectionBase, with a CollectionModified
 * event. Add writes through the inherited List, which makes CollectionBase call OnInsertComplete,
 * and that override raises the event with the new index and item. Replacing an item through the
 * indexer takes CollectionBase's set path instead, so it does not raise the event.
 */
using System;
using System.Collections.Generic;
using System.Collections ;
namespace jp.co.braravel.WeltaVio
{
	public delegate void ParametersModified_EventHandler( object sender, ParameterModifiedEventArgs e );
	/// <summary>
	/// Parameter要素を格納するコレクションです。
	/// </summary>
	public class Parameters:CollectionBase
	{
		/// <summary>
		///  コレクションが変更された場合に発生します。
		/// </summary>
		public event ParametersModified_EventHandler CollectionModified;

		/// <summary>
		/// コレクションに要素を追加します。
		/// </summary>
		/// <param name="NewParam">コレクションに追加する値</param>
		/// <returns>コレクションに追加した値</returns>
		public Parameter Add(Parameter NewParam)
		{
			//コレクションに追加
			this.List.Add(NewParam);
			return NewParam;
		}
		/// <summary>
		/// 指定したインデックスの値を取得/設定します。
		/// </summary>
		public Parameter this[int index]
		{
			get
			{
				return (Parameter)this.List[index];
			}
			set
			{
				this.List[index] = value;
			}
		}
		/// <summary>
		/// コレクションに指定した値が含まれているかどうかを判断します。
		/// </summary>
		/// <param name="Param">検査するパラメータ</param>
		/// <returns>含まれている場合はtrue、そうでなければfalse。</returns>
		public bool Contains(Parameter Param)
		{
			return this.List.Contains(Param);
		}
		/// <summary>
		/// コレクションに指定した文字列を持つパラメータが含まれているかどうかを判断します。
		/// </summary>
		/// <param name="Param">検査するパラメータ名</param>
		/// <returns>含まれている場合はtrue、そうでなければfalse。</returns>
		public bool Contains(string Param)
		{
			bool boolContain = false;
			// Compares names with case-sensitive string equality. The loop scans every item even
			// after a match, and an empty collection returns false.
			foreach (Parameter NewParameter in this.List)
			{
				if (NewParameter.Name == Param)
				{
					boolContain = true;
				}
			}
			return boolContain;
		}
		/// <summary>
		/// Collectionが変更になった場合、CollectionModifiedを発生します。
		/// </summary>
		/// <param name="index">コレクションのインデックス</param>
		/// <param name="value">コレクションに格納されているオブジェクト</param>
		protected override void OnInsertComplete(int index, object value)
		{
			// Runs after the insert, so handlers see the item already in the list at e.Index. The
			// event is raised before the base call.
			ParameterModifiedEventArgs e = new ParameterModifiedEventArgs();
			e.Index = index;
			e.Parameter = (Parameter)value;
			//イベントを発生。
			if (this.CollectionModified != null)
			{
				this.CollectionModified(this, e);
			}
			base.OnInsertComplete(index, value);
		}
	}
}
