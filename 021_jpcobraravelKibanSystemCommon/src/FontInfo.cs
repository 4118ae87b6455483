namespace jp.co.braravel.KibanSystemCommon
{
	/// <summary>
	/// <para>フォントの情報を扱うクラスです。</para>
	/// </summary>
	public class FontInfo
	{
		/// <summary>
		/// <para>フォントの種類の定義をするEnumクラスです。</para>
		/// </summary>
		public enum FontType : int
		{
			/// <summary>
			/// <para>NoDefineFont を使用します。</para>
			/// </summary>
			NoDefineFont = 3,
			/// <summary>
			/// <para>GothicFont（ゴシック体）を使用します。</para>
			/// </summary>
			GothicFont = 2,
			/// <summary>
			/// <para>MintyouFont（明朝体）を使用します。</para>
			/// </summary>
			MintyouFont = 1
		}

		/// <summary>
		/// Name starts empty until set.
		/// </summary>
		protected string m_stringFontName = "";

		/// <summary>
		/// フォントのフォント名称の再定義
		/// </summary>
		public string Name
		{
			set { m_stringFontName = value; }
			get { return m_stringFontName; }
		}

		/// <summary>
		/// コンストラクタです。
		/// </summary>
		public FontInfo()
		{
		}
	}
}
