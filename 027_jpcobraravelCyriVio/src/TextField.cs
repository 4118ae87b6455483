/*
 * Represents one input field of a search form as an object that can be drawn and saved. Its
 * properties hold layout, colours, focus order, input limits and the search condition the field
 * adds. GetSQLText builds a condition fragment around a $D{column} placeholder from the column
 * name, comparison type and value type, and GetANDOR supplies the connective that joins it to the
 * others. AddXMLToWriter and LoadFromXMLNode write and read the same textField element, so
 * attribute names and enum spellings must stay in step between them. Position and size live in one
 * shared rectangle whose setters keep the aligned edge or centre fixed. Paint resizes the field,
 * optionally snaps it to the grid, fills it, wraps the text through drawText and startPainting,
 * and overlays tab and group index badges.
 */
namespace jp.co.braravel.CyriVio
{
	using System;
	using System.Drawing;
	using System.ComponentModel;
	using System.Collections;
	using System.Drawing.Drawing2D;
	using System.Diagnostics;
	using System.Xml;

	/// <summary>
	/// 検索フォームのフィールドの配置を行うクラスである。（フィールド検索のみ）
	/// </summary>
	public partial class TextField : ICustomPaint
	{
		/// <summary>
		/// 内容の水平方向の配置方法を指定する。
		/// </summary>
		public enum TextAlignmentType
		{
			/// <summary>左揃え。</summary>
			Left = 1,
			/// <summary>水平方向に中央揃え。</summary>
			Center = 2,
			/// <summary>右揃え。</summary>
			Right = 3,
			/// <summary>均等割付え。（text文字列の最初に「\t」をつけるとインデントされる。）</summary>
			Justified = 4,
			/// <summary>None (Null?) alignment.</summary>
			None = 5
		}

		/// <summary>
		/// 内容の垂直方向の整列方法を指定する。
		/// </summary>
		public enum TextVerticalAlignmentType
		{
			/// <summary>上揃え。</summary>
			Top = 1,
			/// <summary>垂直方向に中央揃え。</summary>
			Middle = 2,
			/// <summary>下揃え。</summary>
			Bottom = 3,
			/// <summary>None (Null?) alignment.</summary>
			None = 4
		}

		/// <summary>
		/// IMEモードを指定する
		/// </summary>
		public enum enumIMEMode
		{
			/// <summary>変更しない</summary>
			NoControl = 0,
			/// <summary>使用不能に設定</summary>
			Disable,
			/// <summary>オフに設定</summary>
			Off,
			/// <summary>半角カタカナに設定</summary>
			KatakanaHalf,
			/// <summary>ひらがなに設定</summary>
			Hiragana
		};

		/// <summary>
		/// 入力の文字種を指定する
		/// </summary>
		public enum enumInputType
		{
			/// <summary>なし</summary>
			None = 0,
			/// <summary>半角数値のみ</summary>
			Number,
			/// <summary>半角英数のみ</summary>
			Alpha,
			/// <summary>半角数値とスラッシュのみ</summary>
			DateOnly,
			/// <summary>半角</summary>
			Hankaku,
			/// <summary>全角</summary>
			Zenkaku
		};

		/// <summary>
		/// 選択方法を指定する
		/// </summary>
		public enum enumSelectType
		{
			/// <summary>= の右辺とする</summary>
			Equal = 0,
			/// <summary>&lt;&gt; の右辺とする</summary>
			NotEqual,
			/// <summary>&lt; の右辺とする</summary>
			LessThanSign,
			/// <summary>&gt; の右辺とする</summary>
			GreaterThanSign,
			/// <summary>&lt;= の右辺とする</summary>
			LessThanEqualSign,
			/// <summary>&gt;= の右辺とする</summary>
			GreaterThanEqualSign,
			/// <summary>Like '予測文字列%' となる</summary>
			LikeLeft,
			/// <summary>Like '%予測文字列' となる</summary>
			LikeRight,
			/// <summary>Like '%予測文字列%' となる</summary>
			LikeBoth
		};

		/// <summary>
		/// 検測対象の値の型
		/// </summary>
		public enum enumValueType
		{
			/// <summary>文字型とする</summary>
			String = 0,
			/// <summary>数値型とする</summary>
			Num
		};

		/// <summary>サンプルのテキスト文字列</summary>
		protected string m_stringSampleText;
		/// <summary>使用フォント</summary>
		protected Font m_font;
		/// <summary>前景色（文字色）</summary>
		protected Color m_colorForeGround;
		/// <summary>背景色</summary>
		protected Color m_colorBackGround;
		/// <summary>描画枠色</summary>
		protected Color m_colorBorder;
		/// <summary>枠線幅</summary>
		protected int m_integerBorderWidth;
		/// <summary>内面余白</summary>
		protected int m_integerInnerPadding;
		/// <summary>行の間隔</summary>
		protected int m_integerLineSpacing;
		/// <summary>編集可能かどうか</summary>
		protected bool m_isSelectable;
		/// <summary>選択タイプ</summary>
		protected enumSelectType m_enumSelectType;
		/// <summary>使用する列名</summary>
		protected string m_stringColumnName;
		/// <summary>リレーションのタイプ</summary>
		protected enumANDOR m_enumANDOR;
		/// <summary>値のタイプ</summary>
		protected enumValueType m_enumValueType;
		/// <summary>入力文字列の行揃え</summary>
		protected TextAlignmentType m_textalignmenttypeTextAlignment;
		/// <summary>入力文字列の縦揃え</summary>
		protected TextVerticalAlignmentType m_textalignmenttypeVerticalAlignment;
		/// <summary>座標</summary>
		protected Rectangle m_rectangleRegion;
		/// <summary>表示文字列の行格納用</summary>
		protected ArrayList m_arraylistLines;
		/// <summary>グリッドのサイズ</summary>
		protected Size m_sizeGridSize;
		/// <summary>グリッドをスナップさせるかどうか</summary>
		protected bool m_useGrid;
		/// <summary>フォーカスタブインデックス</summary>
		protected int m_integerTabIndex;
		/// <summary>フォーカスグループインデックス</summary>
		protected int m_integerGroupIndex;
		/// <summary>入力マックス到達時に次のフォーカスへ</summary>
		protected bool m_isInputMaxLengthNextFocus;
		/// <summary>Enter時に次のフォーカスへ</summary>
		protected bool m_isEnterNextFocus;
		/// <summary>IMEMode</summary>
		protected enumIMEMode m_enumImeMode;
		/// <summary>入力種類</summary>
		protected enumInputType m_enumInputType;
		/// <summary>入力フォーマット</summary>
		protected string m_stringInputFormat;
		/// <summary>最大文字数</summary>
		protected int m_integerMaxLength;
		/// <summary>前ゼロ充填のオンオフ</summary>
		protected bool m_useZeroComp;

		/// <summary>
		/// ロストフォーカス時に前ゼロを付加するかどうか
		/// </summary>
		[Category("入力設定"), Description("ロストフォーカス時に前ゼロを付加するか")]
		public bool UseZeroComp
		{
			// This value is only stored, copied by Clone and round-tripped through the ZeroComp
			// attribute; no code in this class pads values with zeros.
			set	{	m_useZeroComp = value;	}
			get	{	return m_useZeroComp;	}
		}

		/// <summary>
		/// 最大桁入力時に次のフォーカスへ移動するかどうか
		/// </summary>
		[Category("入力設定"), Description("最大桁入力時に次のフォーカスへ移動するか")]
		public bool InputMaxLengthNextFocus
		{
			// This value is stored and round-tripped through the InputMaxLengthNextFocus
			// attribute; this class reads it for no other purpose.
			set	{	m_isInputMaxLengthNextFocus = value;	}
			get	{	return m_isInputMaxLengthNextFocus;	}
		}

		/// <summary>
		/// IMEモードを設定するためのプロパティ
		/// </summary>
		[Category("入力設定"), Description("IMEモードの設定")]
		public enumIMEMode IMEMode
		{
			// Saved as the enum name under ImeMode. Loading accepts only the five exact names and
			// keeps the current value for any other text.
			set	{	m_enumImeMode = value;	}
			get	{	return m_enumImeMode;	}
		}

		/// <summary>
		/// 入力の種別をセットするためのプロパティ
		/// </summary>
		[Category("入力設定"), Description("入力種別の設定")]
		public enumInputType InputType
		{
			// Saved as the enum name under InputType. As with ImeMode, an unknown name on load
			// leaves the value unchanged.
			set	{	m_enumInputType = value;	}
			get	{	return m_enumInputType;	}
		}

		/// <summary>
		/// 入力のフォーマットをセットするプロパティ
		/// </summary>
		[Category("入力設定"), Description("入力フォーマットの設定")]
		public string InputFormat
		{
			// Must be non-null before AddXMLToWriter runs, because the writer calls ToString on
			// it.
			set	{	m_stringInputFormat = value;	}
			get	{	return m_stringInputFormat;	}
		}

		/// <summary>
		/// 入力の最大文字数をセットするプロパティ
		/// </summary>
		[Category("入力設定"), Description("入力の最大桁数（バイト数にて設定）")]
		public int MaxLength
		{
			// Parsed with Int32.Parse on load, so a non-numeric MaxLength attribute throws instead
			// of being skipped.
			set	{	m_integerMaxLength = value;	}
			get	{	return m_integerMaxLength;	}
		}

		/// <summary>
		/// 検索グループを設定するプロパティ
		/// </summary>
		[Category("検索設定"), Description("検索グループの設定、検索フォームでは同一グループのもののみ複数検索内容として記述できる。")]
		public int GroupIndex
		{
			// Also painted as the number in the dark green badge beside the tab index badge at the
			// field's top-right.
			set	{	m_integerGroupIndex = value;	}
			get	{	return m_integerGroupIndex;	}
		}

		/// <summary>
		/// フォーカスタブインデックスを設定するプロパティ
		/// </summary>
		[Category("検索設定"), Description("タブインデックスの値。")]
		public int TabIndex
		{
			// Painted inside the dark blue 15x15 badge in the field's top-right corner. Clone does
			// not carry it over.
			set	{	m_integerTabIndex = value;	}
			get	{	return m_integerTabIndex;	}
		}

		/// <summary>
		/// 値の種別をセットするためのプロパティ
		/// </summary>
		[Category("検索設定"), Description("値の種別")]
		public enumValueType ValueType
		{
			// Decides quoting in GetValue: Num leaves the placeholder bare for comparisons and
			// String wraps it in single quotes. LIKE patterns are quoted either way.
			set	{	m_enumValueType = value;	}
			get	{	return m_enumValueType;	}
		}

		/// <summary>
		/// 接合子をセットするためのプロパティ
		/// </summary>
		[Category("検索設定"), Description("接合子の設定")]
		public enumANDOR ANDOR
		{
			// GetANDOR returns this enum's name, and the loader recognises only the spellings AND
			// and OR.
			set	{	m_enumANDOR	= value;	}
			get	{	return m_enumANDOR;	}
		}

		/// <summary>
		/// 選択タイプをセットするためのプロパティ
		/// </summary>
		[Category("検索設定"), Description("入力された文字列に対する検索方法を指定します。")]
		public enumSelectType SelectType
		{
			// Chooses the operator in GetSQLText. The three Like values go to the GetValue
			// overload that builds a pattern.
			set	{	m_enumSelectType = value;	}
			get	{	return m_enumSelectType;	}
		}

		/// <summary>
		/// テキストフィールドの背景色を設定するプロパティ
		/// </summary>
		[Category("配色設定"), Description("背景色")]
		public Color BackgroundColor
		{
			// Paint skips filling the region only when this is Color.Transparent.
			set
			{
				m_colorBackGround = value;
			}
			get
			{
				return m_colorBackGround;
			}
		}

		/// <summary>
		/// フィールドの表示グリッド間隔を管理する。
		/// </summary>
		[
		Browsable(false)
		]
		public override Size GridSize
		{
			// Paint uses both dimensions as divisors when it snaps X, Y and Width, so both must be
			// nonzero whenever UseGrid is true.
			set	{	m_sizeGridSize = value;	}
			get	{	return m_sizeGridSize;	}
		}

		/// <summary>
		/// フィールドの表示位置をグリッドにあわせるかどうかを管理する。
		/// </summary>
		[
		Browsable(false)
		]
		public override bool UseGrid
		{
			// When true, every Paint call rounds the region down to grid multiples before drawing,
			// so the stored position itself changes.
			set	{	m_useGrid = value;	}
			get	{	return m_useGrid;	}
		}

		/// <summary>描画枠色</summary>
		[
		Browsable(false)
		]
		public Color BorderColor
		{
			set
			{
				m_colorBorder = value;
			}
			get
			{
				return m_colorBorder;
			}
		}

		/// <summary>描画枠の線幅</summary>
		[
		Browsable(false)
		]
		public int BorderWidth
		{
			set
			{
				// Paint only checks whether this is above zero; the outline is always drawn with a
				// one-pixel pen. A missing width on load sets it to 0, which hides the border.
				m_integerBorderWidth = value;
			}
			get
			{
				return m_integerBorderWidth;
			}
		}

		/// <summary>表示文字列のフォント</summary>
		[
		Description("使用するフォント")
		] 
		public Font Font
		{
			set
			{
				// Must be non-null, because Paint, the text measuring and AddXMLToWriter all
				// dereference it. Clone assigns the same Font instance to the copy.
				m_font = value;
			}
			get
			{
				return m_font;
			}
		}

		/// <summary>前景色（文字色）</summary>
		[
		Category("配色設定"), 
		Description("文字の色")
		]
		public Color ForegroundColor
		{
			set
			{
				m_colorForeGround = value;
			}
			get
			{
				return m_colorForeGround;
			}
		}

		/// <summary>サンプル表示されるテキスト</summary>
		[
		Description("サンプルとして表示される文字列")
		] 
		public string Text
		{
			set
			{
				// Must be non-null before painting, since drawText reads its Length. An empty
				// string draws no text, but Paint still sizes the field by measuring it.
				m_stringSampleText = value;
			}
			get
			{
				return m_stringSampleText;
			}
		}

		/// <summary>テキストの行の水平位置</summary>
		[
		Browsable(false)
		]
		public TextAlignmentType TextAlignment
		{
			set
			{
				// Applied line by line in drawSimpleString. With Justified, a leading tab selects
				// the indented path there.
				m_textalignmenttypeTextAlignment = value;
			}
			get
			{
				return m_textalignmenttypeTextAlignment;
			}
		}

		/// <summary>複数行使用時の開始行の垂直位置</summary>
		[
		Browsable(false)
		]
		public TextVerticalAlignmentType TextVerticalAlignment
		{
			set
			{
				// startPainting reads this to place the block of wrapped lines. Top and None both
				// start below the top padding.
				m_textalignmenttypeVerticalAlignment = value;
			}
			get
			{
				return m_textalignmenttypeVerticalAlignment;
			}
		}

		/// <summary>比較する列名</summary>
		[
		Category("検索設定"), 
		Description("検索する列名")
		]
		public override string ColumnName
		{
			set
			{
				// Appears twice in every condition: as the compared column and inside the $D{...}
				// placeholder. It must be non-null for AddXMLToWriter, which calls ToString on it.
				m_stringColumnName = value;
			}
			get
			{
				return m_stringColumnName;
			}
		}

		/// <summary>
		/// 接合子をクライアントコードを使って取得するメソッド
		/// </summary>
		/// <returns>接合子</returns>
		public override string GetANDOR()
		{
			return m_enumANDOR.ToString();
		}

		/// <summary>
		/// SQLTextの作り方
		/// </summary>
		/// <returns>SQLTextの一部</returns>
		/// <remarks>
		/// 値の型によってvarchar型はシングルクォートで囲む必要があるので、ここにつくる。
		/// </remarks>
		public override string GetSQLText()
		{
			// The result starts empty, so a select type outside the listed cases yields an empty
			// condition.
			string t = "";

			switch ( m_enumSelectType )
			{
				case enumSelectType.Equal:
					// With ColumnName NAME this gives NAME = '$D{NAME}' for ValueType String and
					// NAME = $D{NAME} for Num.
					t = m_stringColumnName + " = " + GetValue();
					break;
				case enumSelectType.NotEqual:
					// Inequality is written by putting NOT before an equality test, for example
					// NOT NAME = $D{NAME}.
					t = "NOT " + m_stringColumnName + " = " + GetValue();
					break;
				case enumSelectType.LessThanSign:
					t = m_stringColumnName + " < " + GetValue();
					break;
				case enumSelectType.LessThanEqualSign:
					t = m_stringColumnName + " <= " + GetValue();
					break;
				case enumSelectType.GreaterThanSign:
					t = m_stringColumnName + " > " + GetValue();
					break;
				case enumSelectType.GreaterThanEqualSign:
					t = m_stringColumnName + " >= " + GetValue();
					break;
				case enumSelectType.LikeLeft:
					// The LIKE cases pass the select type so the placeholder gets % on the proper
					// side; for column NAME, LikeLeft gives NAME LIKE '%$D{NAME}'.
					t = m_stringColumnName + " LIKE " + GetValue(m_enumSelectType);
					break;
				case enumSelectType.LikeRight:
					t = m_stringColumnName + " LIKE " + GetValue(m_enumSelectType);
					break;
				case enumSelectType.LikeBoth:
					t = m_stringColumnName + " LIKE " + GetValue(m_enumSelectType);
					break;
			}
			return t;
		}

		/// <summary>
		/// このオブジェクトの状態をＸＭＬテキストに変換し，
		/// 引き数のオブジェクトへ書き込む。
		/// </summary>
		/// <param name="CurrentWriter">XMLデーターを書き込むオブジェクト</param>
		/// <remarks>
		/// 引数に渡されたXmlTextWriterオブジェクトに対して，
		/// textFieldタグの内容を書き込む。
		/// </remarks>
		public override void AddXMLToWriter(ref XmlTextWriter CurrentWriter)
		{
			// XmlTextWriter accepts attributes only before any content, so all attributes are
			// written first and the text, font, colour and border children come after the last
			// one.
			CurrentWriter.WriteStartElement("textField");
			CurrentWriter.WriteAttributeString("x", X.ToString());
			CurrentWriter.WriteAttributeString("y", Y.ToString());
			CurrentWriter.WriteAttributeString("width", Width.ToString());
			CurrentWriter.WriteAttributeString("height", Height.ToString());
			// The page alignments are written from their backing fields as enum names, which
			// LoadFromXMLNode passes to the ICustomPaint resolver methods.
			CurrentWriter.WriteAttributeString("horAlignment", horizontalAlignment.ToString());
			CurrentWriter.WriteAttributeString("verAlignment", verticalAlignment.ToString());
			CurrentWriter.WriteAttributeString("Selectable", m_isSelectable.ToString());
			CurrentWriter.WriteAttributeString("SelectType", m_enumSelectType.ToString());
			// ToString here throws if ColumnName is null; the same applies to InputFormat below
			// and to Font in the font element.
			CurrentWriter.WriteAttributeString("ColumnName", m_stringColumnName.ToString());
			CurrentWriter.WriteAttributeString("ANDOR", m_enumANDOR.ToString());
			CurrentWriter.WriteAttributeString("ValueType", m_enumValueType.ToString());
			CurrentWriter.WriteAttributeString("TabIndex", m_integerTabIndex.ToString());
			
			CurrentWriter.WriteAttributeString("GroupIndex", m_integerGroupIndex.ToString());
			// Booleans are written through bool.ToString as True or False, which are exactly the
			// strings the loader's switches match.
			CurrentWriter.WriteAttributeString("InputMaxLengthNextFocus", m_isInputMaxLengthNextFocus.ToString());
			CurrentWriter.WriteAttributeString("EnterNextFocus", m_isEnterNextFocus.ToString());
			CurrentWriter.WriteAttributeString("ImeMode", m_enumImeMode.ToString());
			CurrentWriter.WriteAttributeString("InputType", m_enumInputType.ToString());
			CurrentWriter.WriteAttributeString("InputFormat", m_stringInputFormat.ToString());
			CurrentWriter.WriteAttributeString("MaxLength", m_integerMaxLength.ToString());
			CurrentWriter.WriteAttributeString("ZeroComp", m_useZeroComp.ToString());

			// This child holds the text alignment inside the box, separate from the field's page
			// alignment written above, and carries the sample text as its content.
			CurrentWriter.WriteStartElement("text");
			CurrentWriter.WriteAttributeString("horAlignment", m_textalignmenttypeTextAlignment.ToString());
			CurrentWriter.WriteAttributeString("verAlignment", m_textalignmenttypeVerticalAlignment.ToString());
			CurrentWriter.WriteString(m_stringSampleText);

			// Closes the text element so the following siblings sit directly under textField.
			CurrentWriter.WriteEndElement();

			CurrentWriter.WriteStartElement("font");
			// Only family, size and style are stored; the loader rebuilds the Font from this
			// element through Helpers.ResolveFont.
			CurrentWriter.WriteAttributeString("family", m_font.FontFamily.Name);
			CurrentWriter.WriteAttributeString("size", m_font.Size.ToString());
			CurrentWriter.WriteAttributeString("style", m_font.Style.ToString());
			CurrentWriter.WriteEndElement();

			CurrentWriter.WriteStartElement("foregroundColor");
			// Colours are saved by Color.Name, which is the colour's name for known colours and a
			// hex ARGB string otherwise.
			CurrentWriter.WriteAttributeString("color", m_colorForeGround.Name);
			CurrentWriter.WriteEndElement();

			CurrentWriter.WriteStartElement("backgroundColor");
			CurrentWriter.WriteAttributeString("color", m_colorBackGround.Name);
			CurrentWriter.WriteEndElement();

			CurrentWriter.WriteStartElement("border");
			CurrentWriter.WriteAttributeString("width", m_integerBorderWidth.ToString());
			CurrentWriter.WriteAttributeString("color", m_colorBorder.Name);
			CurrentWriter.WriteEndElement();

			// Closes the textField element opened at the start, so the writer is left at the
			// caller's nesting level.
			CurrentWriter.WriteEndElement();
		}

		/// <summary>
		/// XMLNodeからオブジェクトの状態を構成する。
		/// </summary>
		/// <param name="CurrentNode">XMLデーターへのノード</param>
		/// <remarks>
		/// 引数に与えられたXmlNodeオブジェクトへのノードに対して
		/// attribute として設定されている値を読み込む。
		/// </remarks>
		public override void LoadFromXMLNode(XmlNode CurrentNode)
		{
			// These four attributes are required: if one is missing, Attributes returns null and
			// the .Value access throws. They go through the property setters, which apply them
			// under whatever alignment the object already had, because the alignments are read
			// only afterwards.
			X = Convert.ToInt32( CurrentNode.Attributes["x"].Value );
			Y = Convert.ToInt32( CurrentNode.Attributes["y"].Value );
			Width = Convert.ToInt32( CurrentNode.Attributes["width"].Value );
			Height = Convert.ToInt32( CurrentNode.Attributes["height"].Value );
			// Alignment is assigned to the backing field rather than the property, so loading does
			// not move the region to the page margins the way setting HorizontalAlignment would.
			if ( CurrentNode.Attributes["horAlignment"] != null )
				horizontalAlignment = ICustomPaint.ResolveHorizontalAlignment( CurrentNode.Attributes["horAlignment"].Value );
			if ( CurrentNode.Attributes["verAlignment"] != null )
				verticalAlignment = ICustomPaint.ResolveVerticalAlignment( CurrentNode.Attributes["verAlignment"].Value );
			if ( CurrentNode.Attributes["Selectable"] != null )
				m_isSelectable = Convert.ToBoolean( CurrentNode.Attributes["Selectable"].Value );
			if ( CurrentNode.Attributes["SelectType"] != null )
			{
				// Unknown spellings match no case and leave the current select type in place;
				// every enum switch below handles unknown text the same way.
				switch ( CurrentNode.Attributes["SelectType"].Value.ToString() )
				{
					case "Equal":
						m_enumSelectType = enumSelectType.Equal;
						break;
					case "NotEqual":
						m_enumSelectType = enumSelectType.NotEqual;
						break;
					case "LessThanSign":
						m_enumSelectType = enumSelectType.LessThanSign;
						break;
					case "LessThanEqualSign":
						m_enumSelectType = enumSelectType.LessThanEqualSign;
						break;
					case "GreaterThanSign":
						m_enumSelectType = enumSelectType.GreaterThanSign;
						break;
					case "GreaterThanEqualSign":
						m_enumSelectType = enumSelectType.GreaterThanEqualSign;
						break;
					case "LikeLeft":
						m_enumSelectType = enumSelectType.LikeLeft;
						break;
					case "LikeRight":
						m_enumSelectType = enumSelectType.LikeRight;
						break;
					case "LikeBoth":
						m_enumSelectType = enumSelectType.LikeBoth;
						break;		
				}
			}
			if ( CurrentNode.Attributes["ColumnName"] != null )
				m_stringColumnName = CurrentNode.Attributes["ColumnName"].Value.ToString();
			if ( CurrentNode.Attributes["ANDOR"] != null )
			{
				switch ( CurrentNode.Attributes["ANDOR"].Value.ToString() )
				{
					case "AND":
						m_enumANDOR	= enumANDOR.AND;
						break;
					case "OR":
						m_enumANDOR	= enumANDOR.OR;
						break;
				}
			}
			if ( CurrentNode.Attributes["ValueType"] != null )
			{
				switch ( CurrentNode.Attributes["ValueType"].Value.ToString() )
				{
					case "Num":
						m_enumValueType	= enumValueType.Num;
						break;
					case "String":
						m_enumValueType = enumValueType.String;
						break;
				}
			}
			if ( CurrentNode.Attributes["TabIndex"] != null )
				m_integerTabIndex = Int32.Parse(CurrentNode.Attributes["TabIndex"].Value.ToString());
			if ( CurrentNode.Attributes["GroupIndex"] != null )
				m_integerGroupIndex = Int32.Parse(CurrentNode.Attributes["GroupIndex"].Value.ToString());
			if ( CurrentNode.Attributes["InputMaxLengthNextFocus"] != null )
			{
				// Only the exact strings True and False are accepted here, whereas Selectable and
				// ZeroComp go through Convert.ToBoolean and Boolean.Parse, which ignore case.
				switch ( CurrentNode.Attributes["InputMaxLengthNextFocus"].Value.ToString() )
				{
					case "True":
						m_isInputMaxLengthNextFocus = true;
						break;
					case "False":
						m_isInputMaxLengthNextFocus = false;
						break;
				}
			}
			if ( CurrentNode.Attributes["EnterNextFocus"] != null )
			{
				switch ( CurrentNode.Attributes["EnterNextFocus"].Value.ToString() )
				{
					case "True":
						m_isEnterNextFocus = true;
						break;
					case "False":
						m_isEnterNextFocus = false;
						break;
				}
			}
			if ( CurrentNode.Attributes["ImeMode"] != null )
			{
				switch ( CurrentNode.Attributes["ImeMode"].Value.ToString() )
				{
					case "NoControl":
						m_enumImeMode = enumIMEMode.NoControl;
						break;
					case "Disable":
						m_enumImeMode = enumIMEMode.Disable;
						break;
					case "Off":
						m_enumImeMode = enumIMEMode.Off;
						break;
					case "KatakanaHalf":
						m_enumImeMode = enumIMEMode.KatakanaHalf;
						break;
					case "Hiragana":
						m_enumImeMode = enumIMEMode.Hiragana;
						break;
				}
			}
			if ( CurrentNode.Attributes["InputType"] != null )
			{
				switch ( CurrentNode.Attributes["InputType"].Value.ToString() )
				{
					case "None":
						m_enumInputType = enumInputType.None;
						break;
					case "Number":
						m_enumInputType = enumInputType.Number;
						break;
					case "Alpha":
						m_enumInputType = enumInputType.Alpha;
						break;
					case "DateOnly":
						m_enumInputType = enumInputType.DateOnly;
						break;
					case "Hankaku":
						m_enumInputType = enumInputType.Hankaku;
						break;
					case "Zenkaku":
						m_enumInputType = enumInputType.Zenkaku;
						break;
				}
			}
			if ( CurrentNode.Attributes["InputFormat"] != null )
				m_stringInputFormat = CurrentNode.Attributes["InputFormat"].Value.ToString();
			if ( CurrentNode.Attributes["MaxLength"] != null )
				m_integerMaxLength = Int32.Parse(CurrentNode.Attributes["MaxLength"].Value.ToString());
			if ( CurrentNode.Attributes["ZeroComp"] != null )
				m_useZeroComp = Boolean.Parse(CurrentNode.Attributes["ZeroComp"].Value.ToString());
			
			// Child elements are matched by name, so their order does not matter and unknown
			// children are ignored; a repeated child overwrites the earlier one's values.
			XmlNodeList TagList = CurrentNode.ChildNodes;
			for ( int i = 0; i < TagList.Count; i++ )
			{
				switch ( TagList[i].Name )
				{
					case "text":
						m_stringSampleText = TagList[i].InnerText;
						// A missing or unrecognised horAlignment becomes Left, so a text element
						// always resets the alignment inside the box.
						switch ( TagList[i].Attributes["horAlignment"] == null ? "Left" : TagList[i].Attributes["horAlignment"].Value )
						{
							case "Center":
								m_textalignmenttypeTextAlignment = TextAlignmentType.Center;
								break;
							case "Right":
								m_textalignmenttypeTextAlignment = TextAlignmentType.Right;
								break;
							case "Justified":
								m_textalignmenttypeTextAlignment = TextAlignmentType.Justified;
								break;
							default:
								m_textalignmenttypeTextAlignment = TextAlignmentType.Left;
								break;
						}
						// Only Middle or Bottom change the vertical alignment; Top or a missing
						// attribute keeps the previous value.
						if ( TagList[i].Attributes["verAlignment"] != null )
							switch ( TagList[i].Attributes["verAlignment"].Value )
							{
								case "Middle":
									m_textalignmenttypeVerticalAlignment = TextVerticalAlignmentType.Middle;
									break;
								case "Bottom":
									m_textalignmenttypeVerticalAlignment = TextVerticalAlignmentType.Bottom;
									break;
							}
						break;
					case "font":
						m_font = Helpers.ResolveFont( TagList[i] );
						break;
					case "foregroundColor":
						// If the colour lookup throws, the exception is swallowed and the previous
						// colour stays.
						try {
						m_colorForeGround = Helpers.ResolveColor( TagList[i].Attributes["color"].Value );
						} catch(Exception)
						{
						}
						break;
					case "backgroundColor":
						try {
						m_colorBackGround = Helpers.ResolveColor( TagList[i].Attributes["color"].Value );
						} catch(Exception)
						{
						}
						break;
					case "border":
						try {
						m_colorBorder = Helpers.ResolveColor( TagList[i].Attributes["color"].Value );
						// Width is read after the colour inside the same try, so if the colour
						// lookup throws, the border width is not loaded either.
						m_integerBorderWidth = TagList[i].Attributes["width"] == null ? 0 : Convert.ToInt32( TagList[i].Attributes["width"].Value ); 
						} catch(Exception)
						{
						}
						break;
				}
			}
		}

		/// <summary>
		/// 水平整列方法を指定するプロパティ
		/// </summary>
		[
		Browsable(false)
		]
		public override ICustomPaint.HorizontalAlignmentTypes HorizontalAlignment
		{
			set
			{
				horizontalAlignment = value;
				// Setting an alignment moves the region right away within the printable area of
				// document, so document must be set first. None leaves X unchanged.
				switch ( horizontalAlignment )
				{
					case ICustomPaint.HorizontalAlignmentTypes.Center:
						// For example, a page 850 wide with margins of 100 on each side and a
						// field 200 wide gives X = (850 - 100 + 100) / 2 - 100 = 325.
						m_rectangleRegion.X = ( document.DefaultPageSettings.Bounds.Width - document.Margins.Right + document.Margins.Left ) / 2 - Width / 2;
						break;
					case ICustomPaint.HorizontalAlignmentTypes.Right:
						// Places the field's right edge on the right margin.
						m_rectangleRegion.X = document.DefaultPageSettings.Bounds.Right - document.Margins.Right - Width;
						break;
					case ICustomPaint.HorizontalAlignmentTypes.Left:
						m_rectangleRegion.X = document.Margins.Left;
						break;
				}
			}
			get
			{
				return horizontalAlignment;
			}
		}

		/// <summary>高さを管理する。（単位指定なし）</summary>
		[
		Description("オブジェクトの高さ")
		]
		public override int Height
		{
			set
			{
				// The edge named by the vertical alignment stays put while the height changes; Top
				// and None change only the height.
				if ( VerticalAlignment == ICustomPaint.VerticalAlignmentTypes.None || VerticalAlignment == ICustomPaint.VerticalAlignmentTypes.Top )
					m_rectangleRegion.Height = value;
				else	if ( VerticalAlignment == ICustomPaint.VerticalAlignmentTypes.Bottom )
					{
						// Keeps the bottom fixed: with Y=100 and Height=20, setting 30 moves Y to
						// 90, so the bottom stays at 120.
						m_rectangleRegion.Y = m_rectangleRegion.Y - value + m_rectangleRegion.Height;
						m_rectangleRegion.Height = value;
					}
				else	if ( VerticalAlignment == ICustomPaint.VerticalAlignmentTypes.Middle )
					{
						// Keeps the centre instead: Y=100, Height=20 and a new height of 30 give Y
						// = 100 - 15 + 10 = 95, with the centre still at 110. Integer halving can
						// shift it by one for odd sizes.
						m_rectangleRegion.Y = m_rectangleRegion.Y - ( value / 2 ) + ( m_rectangleRegion.Height / 2 );
						m_rectangleRegion.Height = value;
					}
			}
			get
			{
				return m_rectangleRegion.Height;
			}
		}

		/// <summary>
		/// 編集選択状態を管理するプロパティ
		/// </summary>
		[
		Description("デザイナ上で選択可能かどうか")
		]
		public override bool Selectable
		{
			set
			{
				m_isSelectable = value;
			}
			get
			{
				return m_isSelectable;
			}
		}

		/// <summary>
		/// 垂直整列方法を指定するプロパティ
		/// </summary>
		[
		Browsable(false)
		]
		public override ICustomPaint.VerticalAlignmentTypes VerticalAlignment
		{
			set
			{
				verticalAlignment = value;
				// Like HorizontalAlignment, this moves Y at once, using the page bounds and
				// margins of document and the current Height.
				switch ( verticalAlignment )
				{
					case ICustomPaint.VerticalAlignmentTypes.Middle:
						m_rectangleRegion.Y = ( document.DefaultPageSettings.Bounds.Height - document.Margins.Bottom + document.Margins.Top ) / 2 - Height / 2;
						break;
					case ICustomPaint.VerticalAlignmentTypes.Bottom:
						m_rectangleRegion.Y = document.DefaultPageSettings.Bounds.Bottom - document.Margins.Bottom - Height;
						break;
					case ICustomPaint.VerticalAlignmentTypes.Top:
						m_rectangleRegion.Y = document.Margins.Top;
						break;
				}
			}
			get
			{
				return verticalAlignment;
			}
		}

		/// <summary>幅を管理する。（単位指定なし）</summary>
		[
		Description("オブジェクトの幅")
		]
		public override int Width
		{
			set
			{
				// Works like Height: Left and None only resize, Right keeps the right edge and
				// Center keeps the midpoint.
				if ( HorizontalAlignment == ICustomPaint.HorizontalAlignmentTypes.None || HorizontalAlignment == ICustomPaint.HorizontalAlignmentTypes.Left )
					m_rectangleRegion.Width = value;
				else	if ( HorizontalAlignment == ICustomPaint.HorizontalAlignmentTypes.Right )
					{
						// Example: X=100, Width=50 and a new width of 80 give X=70, with the right
						// edge still at 150.
						m_rectangleRegion.X = m_rectangleRegion.X - value + m_rectangleRegion.Width;
						m_rectangleRegion.Width = value;
					}
				else	if ( HorizontalAlignment == ICustomPaint.HorizontalAlignmentTypes.Center )
					{
						m_rectangleRegion.X = m_rectangleRegion.X - ( value / 2 ) + ( m_rectangleRegion.Width / 2 );
						m_rectangleRegion.Width = value;
					}
			}
			get
			{
				return m_rectangleRegion.Width;
			}
		}

		/// <summary>水平位置を管理する。（単位指定なし）</summary>
		[
		Description("オブジェクトの開始位置")
		]
		public override int X
		{
			set
			{
				// Only None moves the region. Right and Center move the left edge and change Width
				// to keep the aligned edge or centre fixed, and Left matches no branch, so the
				// value is not applied.
				if ( HorizontalAlignment == ICustomPaint.HorizontalAlignmentTypes.None )
					m_rectangleRegion.X = value;
				else	if ( HorizontalAlignment == ICustomPaint.HorizontalAlignmentTypes.Right )
					{
						// Example: X=100, Width=50, setting 120 gives Width = 150 - 120 = 30, and
						// the right edge stays at 150.
						m_rectangleRegion.Width = ( m_rectangleRegion.Width + m_rectangleRegion.X ) - value;
						m_rectangleRegion.X = value;
					}
				else	if ( HorizontalAlignment == ICustomPaint.HorizontalAlignmentTypes.Center )
					{
						// Example: X=100, Width=50, setting 110 gives Width = 50 + 2 * (100 - 110)
						// = 30, and the centre stays at 125.
						m_rectangleRegion.Width = m_rectangleRegion.Width + 2 * ( m_rectangleRegion.X - value );
						m_rectangleRegion.X = value;
					}
			}
			get
			{
				return m_rectangleRegion.X;
			}
		}

		/// <summary>垂直位置を管理する。（単位指定なし）</summary>
		[
		Description("オブジェクトの開始位置")
		]
		public override int Y
		{
			set
			{
				// Same scheme as X on the vertical axis: Top matches no branch, while Bottom and
				// Middle change the height to keep their edge or centre.
				if ( VerticalAlignment == ICustomPaint.VerticalAlignmentTypes.None )
					m_rectangleRegion.Y = value;
				else	if ( VerticalAlignment == ICustomPaint.VerticalAlignmentTypes.Bottom )
					{
						m_rectangleRegion.Height = ( m_rectangleRegion.Height + m_rectangleRegion.Y ) - value;
						m_rectangleRegion.Y = value;
					}
				else	if ( VerticalAlignment == ICustomPaint.VerticalAlignmentTypes.Middle )
					{
						m_rectangleRegion.Height = m_rectangleRegion.Height + 2 * ( m_rectangleRegion.Y - value );
						m_rectangleRegion.Y = value;
					}
			}
			get
			{
				return m_rectangleRegion.Y;
			}
		}

		/// <summary>
		/// Builds a LIKE pattern by putting % before, after or around the $D{column} placeholder
		/// and always quoting it, so the Num and String branches give the same text. Any select
		/// type that is not a Like value yields an empty string.
		/// </summary>
		private string GetValue(enumSelectType selectType)
		{
			string value = "";

			switch ( m_enumValueType )
			{
				case enumValueType.Num:
				switch ( selectType )
				{
					case enumSelectType.LikeLeft:
						// For column NAME, LikeLeft yields '%$D{NAME}' and LikeRight yields
						// '$D{NAME}%'.
						value = "'%$D{" + m_stringColumnName + "}'";
						break;
					case enumSelectType.LikeRight:
						value = "'$D{" + m_stringColumnName + "}%'";
						break;
					case enumSelectType.LikeBoth:
						// LikeBoth on column NAME gives '%$D{NAME}%', with ValueType String or Num.
						value = "'%$D{" + m_stringColumnName + "}%'";
						break;
				}
					break;
				case enumValueType.String:
				switch ( selectType )
				{
					case enumSelectType.LikeLeft:
						value = "'%$D{" + m_stringColumnName + "}'";
						break;
					case enumSelectType.LikeRight:
						value = "'$D{" + m_stringColumnName + "}%'";
						break;
					case enumSelectType.LikeBoth:
						value = "'%$D{" + m_stringColumnName + "}%'";
						break;
				}
					break;
			}
			return value;
		}

		/// <summary>
		/// Used for the comparison operators. Num leaves the placeholder unquoted and String wraps
		/// it in single quotes, as in '$D{NAME}'.
		/// </summary>
		private string GetValue()
		{
			string value = "";

			switch ( m_enumValueType )
			{
				case enumValueType.Num:
					value = "$D{" + m_stringColumnName + "}";
					break;
				case enumValueType.String:
					value = "'$D{" + m_stringColumnName + "}'";
					break;
			}
			return value;
		}

		/// <summary>
		/// 単行の文字列を垂直位置を指定して描画する
		/// </summary>
		/// <param name="g">描画オブジェクト</param>
		/// <param name="txt">表示する文字列</param>
		/// <param name="yPos">開始Y座標（ピクセル）</param>
		/// <param name="isLast">最終行フラグ</param>
		private void drawSimpleString ( Graphics g, string txt, int yPos, bool isLast )
		{
			int xPos = 0;
			// The line is measured once with the field's font; Center and Right placement use that
			// size.
			SizeF size = g.MeasureString ( txt, m_font );

			switch ( TextAlignment )
			{
				case TextAlignmentType.Center:
					// Center ignores the inner padding and puts the line's midpoint on the
					// region's midpoint.
					xPos = m_rectangleRegion.X + 
						m_rectangleRegion.Width / 2 - ( int )size.Width / 2;
					g.DrawString ( txt, 
						m_font, 
						new SolidBrush ( m_colorForeGround ), 
						new Point ( xPos, yPos ) );
					break;
				case TextAlignmentType.Right:
					// Right aligns the measured end of the line to the right edge minus the
					// padding.
					xPos = m_rectangleRegion.Right - m_integerInnerPadding - 
						( int )size.Width;
					g.DrawString ( txt, 
						m_font, 
						new SolidBrush ( m_colorForeGround ), 
						new Point ( xPos, yPos ) );
					break;
				case TextAlignmentType.Justified:
					// A leading tab selects the indented justification path and trims whitespace
					// at both ends. Otherwise only trailing spaces are removed, such as the space
					// a word wrap leaves at a line's end.
					if ( txt.StartsWith("\t") )
						drawJustified ( g ,txt.Trim() , yPos, isLast, true );
					else
						drawJustified ( g, txt.TrimEnd ( ' ' ), yPos, isLast, false );
					break;
				default:
				// Left and None both start at the left edge plus the padding.
				xPos = m_rectangleRegion.X + 
					m_integerInnerPadding;
				g.DrawString ( txt, 
					m_font, 
					new SolidBrush ( m_colorForeGround ), 
					new Point ( xPos, yPos ) );
				break;									
			}			
		}
		/// <summary>
		/// 描画
		/// </summary>
		/// <param name="g">描画オブジェクト</param>
		private void drawText ( Graphics g )
		{
			// Returns before the list is cleared, so empty text leaves the earlier lines in the
			// list. A null Text throws here.
			if ( m_stringSampleText.Length == 0 )
				return;

			// Lines are rebuilt on every paint, so the list holds only the current wrap result
			// that startPainting reads.
			m_arraylistLines.Clear ();

			string currentLineString = "";
			// Remembers the last space on the current line so a wrap can break between words; -1
			// means no space yet.
			int lastSpaceIndex = -1;
			int currentCharIndex = -1;
			int verticalPosition = m_rectangleRegion.Top + m_integerInnerPadding;
			// Measuring the empty string gives the font's line height for the first bounds check.
			SizeF textMeasure = g.MeasureString ( currentLineString, m_font );

			// The loop ends at the end of the text or when another line would cross the bottom
			// padding, so text that does not fit is not drawn.
			while ( verticalPosition + textMeasure.Height <= 
				m_rectangleRegion.Bottom - m_integerInnerPadding && 
				m_stringSampleText.Length > ++currentCharIndex )
			{
				string currentCharacter = m_stringSampleText.Substring ( 
					currentCharIndex, 1 );

				currentLineString += currentCharacter;
				textMeasure = g.MeasureString ( currentLineString, m_font );
				// Wrapping works one character at a time: the character is appended, the line is
				// measured again, and a break is made once it exceeds the inner width.
				if ( textMeasure.Width > 
					m_rectangleRegion.Width - 2 * m_integerInnerPadding )
				{
					if ( lastSpaceIndex == -1 )
					{
						// With no space on the line, the overflowing character is removed and the
						// index steps back so that character starts the next line.
						currentLineString = currentLineString.Substring ( 0, 
							currentLineString.Length - 1 );
						currentCharIndex--;
					}
					else
					{
						// With a space, the line is cut just after it and scanning resumes after
						// it. For 'ab cd' overflowing at 'd' (index 4) with the space at index 2,
						// the line keeps 5 - (4 - 2) = 3 characters, 'ab ', and the next character
						// read is 'c'.
						currentLineString = currentLineString.Substring ( 0,
							currentLineString.Length - ( 
							currentCharIndex - lastSpaceIndex ) );
						currentCharIndex = lastSpaceIndex;
					}
					m_arraylistLines.Add ( currentLineString );

					// Each break moves down by one line plus LineSpacing, which eventually ends
					// the loop even when a single character does not fit.
					verticalPosition += ( int )textMeasure.Height + 
						m_integerLineSpacing;
					currentLineString = "";
					lastSpaceIndex = -1;
				}
				else if ( currentCharIndex == m_stringSampleText.Length - 1 )
				{
					// The last character closes the final line, which did not overflow.
					m_arraylistLines.Add ( currentLineString );
				}
				else if ( currentCharacter.Equals ( " " ) )
				{
					// A space is only recorded when it is not the last character, since the branch
					// above catches that case first.
					lastSpaceIndex = currentCharIndex;
				}
			}

			startPainting ( g );
		}
		/// <summary>
		/// 印刷開始
		/// </summary>
		/// <param name="g">描画オブジェクト</param>
		private void startPainting ( Graphics g )
		{
			// Line height comes from a fixed sample string, so every line has the same spacing
			// whatever its content.
			int lineSize = ( int ) g.MeasureString ( 
				"This is dummy text", m_font ).Height;
			int currentVerticalPosition = 0;

			switch ( m_textalignmenttypeVerticalAlignment )
			{
				case TextVerticalAlignmentType.Bottom:
					// Puts the block's bottom at the padding. For example, 2 lines of height 12
					// with spacing 2, Bottom 100 and padding 3 start at 100 - 3 - 24 - 2 = 71.
					currentVerticalPosition = m_rectangleRegion.Bottom - 
						m_integerInnerPadding - m_arraylistLines.Count * 
						lineSize - ( m_arraylistLines.Count - 1 ) * 
						m_integerLineSpacing;
					break;
				case TextVerticalAlignmentType.Middle:
					// Centres the block: Top plus half the height, minus half of n lines plus n-1
					// gaps.
					currentVerticalPosition = m_rectangleRegion.Top + 
						m_rectangleRegion.Height / 2 - ( m_arraylistLines.Count * 
						lineSize + ( m_arraylistLines.Count - 1 ) * 
						m_integerLineSpacing ) / 2;
					break;
				default:
					// Top, None and any other value start just inside the top padding.
					currentVerticalPosition = m_rectangleRegion.Top + 
						m_integerInnerPadding;
					break;
			}
			for ( int i = 0; i < m_arraylistLines.Count; i++ )
			{
				// The last-line flag is passed on for drawJustified.
				drawSimpleString ( g, m_arraylistLines[i].ToString(), 
					currentVerticalPosition, ( i == m_arraylistLines.Count - 1 ) );

				currentVerticalPosition += lineSize + m_integerLineSpacing;
			}
		}

		/// <summary>
		/// プロパティを複製する
		/// </summary>
		/// <returns></returns>
		public override object Clone()
		{
			// Only the properties assigned here are copied; tab and group indexes, IME, input
			// type, format, maximum length, focus flags and Selectable keep the new object's
			// initial values.
			TextField tf = new TextField();

			tf.document = this.document;
			tf.Text = this.Text;
			// Position and size go through the setters under the new object's initial alignment,
			// since the alignments are not copied.
			tf.X = this.X;
			tf.Y = this.Y;
			tf.Width = this.Width;
			tf.Height = this.Height;
			tf.BorderWidth = this.BorderWidth;
			tf.BorderColor = this.BorderColor;
			tf.BackgroundColor = this.BackgroundColor;
			tf.Font = this.Font;
			tf.TextAlignment = this.TextAlignment;
			tf.TextVerticalAlignment = this.TextVerticalAlignment;
			tf.ForegroundColor = this.ForegroundColor;
			tf.SelectType = this.SelectType;
			tf.ColumnName = this.ColumnName;
			tf.ANDOR = this.ANDOR;
			tf.ValueType = this.ValueType;
			tf.GridSize = this.GridSize;
			tf.UseGrid = this.UseGrid;
			tf.UseZeroComp = this.UseZeroComp;

			return tf;
		}

		/// <summary>
		/// 座標を取得する
		/// </summary>
		/// <returns></returns>
		public override Rectangle GetRegion()
		{
			// Returns a copy of the rectangle struct, so changing it does not move the field.
			return m_rectangleRegion;
		}

		/// <summary>
		/// 描画メソッド
		/// </summary>
		/// <param name="g">描画オブジェクト</param>
		public override void Paint(System.Drawing.Graphics g)
		{
			StringFormat sf = new StringFormat();
			// Height is recomputed on every paint from the text measured with a 1000-unit wrap
			// width, plus 6.
			SizeF size = g.MeasureString ( Text, Font, 1000, sf );

			// This goes through the Height setter, so a Bottom or Middle vertical alignment also
			// moves Y to keep that edge or centre.
			Height = ( int)size.Height + 6;

			if ( m_useGrid )
			{
				// Snapping subtracts the remainder, so with a grid of 10, X=37 becomes 30 and
				// Width=95 becomes 90. Height is never snapped, and the change is written back to
				// the stored region.
				m_rectangleRegion.Y -= m_rectangleRegion.Y % GridSize.Height;
				m_rectangleRegion.Width -= m_rectangleRegion.Width % GridSize.Width;
				m_rectangleRegion.X -= m_rectangleRegion.X % GridSize.Width;
			}

			if ( m_colorBackGround != Color.Transparent )
			{
				g.FillRectangle ( new SolidBrush ( m_colorBackGround ), m_rectangleRegion );
			}

			if ( m_integerBorderWidth > 0 )
			{
				// The outline uses BorderColor at a fixed one-pixel width.
				g.DrawRectangle ( new Pen ( m_colorBorder, 1.0f ), m_rectangleRegion );
			}

			// Text is drawn before the badges so the badges stay on top of it.
			drawText ( g );
			// The tab index badge fills the rightmost 15 by 15 square along the top edge, with the
			// number in white.
			g.FillRectangle ( new SolidBrush ( Color.DarkBlue ), 
				m_rectangleRegion.X + m_rectangleRegion.Width - 15 , 
				m_rectangleRegion.Y,15,15 );
			g.DrawString ( m_integerTabIndex.ToString(), 
				Font, 
				new SolidBrush ( Color.White ), 
				m_rectangleRegion.X + m_rectangleRegion.Width - 15 , 
				m_rectangleRegion.Y );

			// The group index badge sits directly to the left of the tab badge, from 30 to 15
			// units in from the right edge.
			g.FillRectangle ( new SolidBrush ( Color.DarkGreen ), 
				m_rectangleRegion.X + m_rectangleRegion.Width - 30 , 
				m_rectangleRegion.Y,15,15 );
			g.DrawString ( m_integerGroupIndex.ToString(), 
				Font, 
				new SolidBrush ( Color.White ), 
				m_rectangleRegion.X + m_rectangleRegion.Width - 30 , 
				m_rectangleRegion.Y );
		}
	}
}
