namespace jp.co.braravel.WeltaVio
{
	/// <summary>
	/// レポートの引数を表すクラスです。
	/// </summary>
	public class Parameter
	{
		#region 内部メンバ変数
		private string mName = "" ;
		#endregion
		#region 公開メンバ関数
		/// <summary>
		///パラメータの名前
		/// </summary>
		public string Name
		{
			get
			{
				return this.mName;
			}
			set
			{
				this.mName = value;
			}
		}
		public override string ToString()
		{
            // The name is the text form of the object. It is null when the object was constructed
            // with a null name.
            return this.mName;
		}
		#endregion
		#region コンストラクタ
		/// <summary>
		/// コンストラクタです。
		/// </summary>
		public Parameter()
		{
		}
		/// <summary>
		/// コンストラクタです。パラメータ名を指定します。
		/// </summary>
		/// <param name="ParameterName">パラメータ名</param>
		public Parameter(string ParameterName)
		{
			//パラメータ名を設定
			this.mName = ParameterName;
		}
		#endregion
	}
}
