using System;

namespace jp.co.braravel.WeltaVio
{
	/// <summary>
	/// Parametersコレクションが変更された場合に発生するイベントのデータです。
	/// </summary>
	public class ParameterModifiedEventArgs : EventArgs
	{
		#region イベントに渡す情報
		/// <summary>
		/// コレクション中での位置。
		/// </summary>
		public int Index; 
		/// <summary>
		/// 追加したパラメータ。
		/// </summary>
		public Parameter Parameter;
		#endregion
	}
}
