/*
 * Default and positioned constructors for the search-form text, combo box and check box fields,
 * plus each field's justified text drawing. Each default constructor sets empty strings, an Arial
 * 10 font, black text and border, an inner padding of 2, left/top alignment, selectability and an
 * 8x8 grid. Each positioned constructor chains to it and then attaches the field to a PelveVan
 * document with its rectangle. drawJustified hands DrawJustifiedLine the region's left and right
 * edges minus the padding.
 */
using System;
using System.Collections;
using System.Data;
using System.Drawing;
using System.ComponentModel;

namespace jp.co.braravel.CyriVio
{
	public partial class TextField
	{
		/// <summary>
		/// Every string starts empty rather than null, and the line list starts empty.
		/// </summary>
		public TextField()
		{
			m_stringSampleText = "";
			m_stringColumnName = "";
			m_stringInputFormat = "";
			m_font = new Font("Arial", 10);
			m_colorForeGround = Color.Black;
			m_colorBackGround = Color.White;
			m_colorBorder = Color.Black;
			m_integerInnerPadding = 2;
			m_isSelectable = true;
			m_textalignmenttypeTextAlignment = TextAlignmentType.Left;
			m_textalignmenttypeVerticalAlignment = TextVerticalAlignmentType.Top;
			m_arraylistLines = new ArrayList();
			m_sizeGridSize = new Size(8, 8);
		}

		/// <summary>
		/// 位置と大きさを指定してドキュメント上に作成する
		/// </summary>
		public TextField(int x, int y, int width, int height, PelveVan theDocument) : this()
		{
			// this() has already set the defaults, so only the document and region are added here.
			document = theDocument;
			m_rectangleRegion = new Rectangle(x, y, width, height);
		}

		/// <summary>
		/// Enterキー押下時に次のフォーカスへ移動するかどうか
		/// </summary>
		[Category("入力設定"), Description("Enterキーを押したときに次のフォーカスへ移動するか")]
		public bool EnterNextFocus
		{
			// The backing field is not set in the constructor, so it starts as false.
			set	{	m_isEnterNextFocus = value;	}
			get	{	return m_isEnterNextFocus;	}
		}

		private void drawJustified(Graphics g, string txt, int yPos, bool isLast, bool isIndent)
		{
			// Text runs between the padded edges: a region with X=10 and width 100 draws from 12
			// to 108.
			DrawJustifiedLine(g, txt, m_font, m_colorForeGround, m_rectangleRegion.X + m_integerInnerPadding, m_rectangleRegion.Right - m_integerInnerPadding, yPos, isLast, isIndent);
		}
	}

	public partial class ComboBoxField
	{
		public ComboBoxField()
		{
			m_stringSampleText = "";
			m_stringColumnName = "";
			m_stringValueMember = "";
			m_stringDisplayMember = "";
			m_stringDataSourceSQL = "";
			m_stringTableName = "";
			m_font = new Font("Arial", 10);
			m_colorForeGround = Color.Black;
			m_colorBackGround = Color.White;
			m_colorBorder = Color.Black;
			m_integerInnerPadding = 2;
			m_isSelectable = true;
			m_enumTextAlignment = TextAlignmentType.Left;
			m_enumTextVerticalAlignment = TextVerticalAlignmentType.Top;
			m_arraylistComboBoxFields = new ArrayList();
			m_sizeGridSize = new Size(8, 8);
			// リストの項目（表示する文言と選択時の値）
			m_datatableComboSource = new DataTable("ComboSource");
			// The combo's items are kept as rows of these two columns, one for the shown text and
			// one for the value.
			m_datatableComboSource.Columns.Add("DisplayMember");
			m_datatableComboSource.Columns.Add("ValueMember");
		}

		/// <summary>
		/// 位置と大きさを指定してドキュメント上に作成する
		/// </summary>
		public ComboBoxField(int x, int y, int width, int height, PelveVan theDocument) : this()
		{
			// Like the text field, the defaults come from this() and only the document and region
			// are set here.
			document = theDocument;
			m_rectangleRegion = new Rectangle(x, y, width, height);
		}

		private void drawJustified(Graphics g, string txt, int yPos, bool isLast, bool isIndent)
		{
			DrawJustifiedLine(g, txt, m_font, m_colorForeGround, m_rectangleRegion.X + m_integerInnerPadding, m_rectangleRegion.Right - m_integerInnerPadding, yPos, isLast, isIndent);
		}
	}

	public partial class CheckBoxField
	{
		public CheckBoxField()
		{
			m_stringSampleText = "";
			m_stringColumnName = "";
			m_stringValue = "";
			m_font = new Font("Arial", 10);
			m_colorForeGround = Color.Black;
			// Unlike the other two fields, the check box has a transparent background by default.
			m_colorBackGround = Color.Transparent;
			m_colorBorder = Color.Black;
			m_integerInnerPadding = 2;
			m_isSelectable = true;
			m_enumTextAlignment = TextAlignmentType.Left;
			m_enumTextVerticalAlignment = TextVerticalAlignmentType.Top;
			m_arraylistLines = new ArrayList();
			m_sizeGridSize = new Size(8, 8);
		}

		/// <summary>
		/// 位置と大きさを指定してドキュメント上に作成する
		/// </summary>
		public CheckBoxField(int x, int y, int width, int height, PelveVan theDocument) : this()
		{
			document = theDocument;
			m_rectangleRegion = new Rectangle(x, y, width, height);
		}

		private void drawJustified(Graphics g, string txt, int yPos, bool isLast, bool isIndent)
		{
			// チェックボックスの分（18）だけ右から始める
			DrawJustifiedLine(g, txt, m_font, m_colorForeGround, m_rectangleRegion.X + m_integerInnerPadding + 18, m_rectangleRegion.Right - m_integerInnerPadding, yPos, isLast, isIndent);
		}
	}
}
