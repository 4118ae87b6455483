/*
 * Models one combo-box search field on a layout form: it keeps its position, size and styling,
 * lays out and paints a mock combo box in the designer, and turns its search settings into a SQL
 * filter fragment. All geometry lives in one rectangle. The X, Y, Width and Height setters and the
 * two alignment setters adjust that rectangle so that the edge or centre chosen by the alignment
 * stays put. AddXMLToWriter and LoadFromXMLNode form a matching pair: attribute names, enum names
 * and the flattened item list written by one are what the other reads back. Paint resizes and
 * snaps the rectangle, draws the box, then wraps the sample text through drawText, startPainting
 * and drawSimpleString.
 */
using System;
using System.Drawing;
using System.Xml;
using System.ComponentModel;
using System.Windows.Forms;
using System.Data;
using System.Collections;

namespace jp.co.braravel.CyriVio
{
	public partial class ComboBoxField:ICustomPaint
	{
		/// <summary>
		/// 文字の整列タイプ
		/// </summary>
		public enum TextAlignmentType
		{
			/// <summary>
			/// Only the member names reach the XML, because AddXMLToWriter writes ToString() and
			/// LoadFromXMLNode matches on the names, so the numbers can change but the names
			/// cannot.
			/// </summary>
			Left = 1,
			Center = 2,
			Right = 3,
			Justified = 4,
            None = 5
        }

		/// <summary>
		/// 垂直方向の整列タイプ
		/// </summary>
		public enum TextVerticalAlignmentType
		{
			/// <summary>
			/// Saved and loaded by name like TextAlignmentType. LoadFromXMLNode only sets Middle
			/// and Bottom, so a saved Top or None leaves the current value in place.
			/// </summary>
			Top = 1,
			Middle = 2,
			Bottom = 3,
            None = 4
        }

        /// <summary>
        /// 検索の記述
        /// </summary>
        public enum enumSelectType
        {
            /// <summary>
            /// Chooses the operator GetSQLText emits. NotEqual is written as a negated equality,
            /// and the three Like values differ only in where the % wildcard goes around the
            /// placeholder.
            /// </summary>
            Equal = 0,
            NotEqual = 1,
            LessThanSign = 2,
            GreaterThanSign = 3,
            LessThanEqualSign = 4,
            GreaterThanEqualSign = 5,
            LikeLeft = 6,
            LikeRight = 7,
            LikeBoth = 8
        }

        /// <summary>
        /// Num leaves the placeholder unquoted in comparison filters and String wraps it in single
        /// quotes. LIKE filters quote it for both.
        /// </summary>
        public enum enumValueType
        {
            String = 0,
            Num = 1
        }
		#region メンバ変数
        /// <summary>
        /// Sample text painted inside the box. drawText reads its Length, so it must not be null
        /// when painting.
        /// </summary>
        protected string m_stringSampleText;
		protected Font m_font;
		protected Color m_colorForeGround;
		protected Color m_colorBackGround;
		protected TextAlignmentType m_enumTextAlignment;
		protected TextVerticalAlignmentType m_enumTextVerticalAlignment;

		protected Color m_colorBorder;
		protected int m_integerBorderWidth;

		/// <summary>
		/// The single store for the field's position and size. Every geometry property reads and
		/// writes this rectangle, and GetRegion returns a copy of it.
		/// </summary>
		protected Rectangle m_rectangleRegion;
		/// <summary>
		/// Inset, in pixels, kept between the region edges and the text during wrapping and
		/// positioning.
		/// </summary>
		protected int m_integerInnerPadding;
		/// <summary>
		/// Extra vertical gap added between wrapped lines, both when wrapping and when computing
		/// the block height in startPainting.
		/// </summary>
		protected int m_integerComboBoxFieldSpacing;
        /// <summary>
        /// Wrapped lines produced by drawText and drawn by startPainting. It is cleared at the
        /// start of every drawText call.
        /// </summary>
        protected ArrayList m_arraylistComboBoxFields;
        protected bool m_isSelectable;
        protected enumSelectType m_enumSelectType;
        protected string m_stringColumnName;
        protected enumANDOR m_enumANDOR;
        protected enumValueType m_enumValueType;

        protected string m_stringValueMember;
        protected string m_stringDisplayMember;
        protected string m_stringDataSourceSQL;
        /// <summary>
        /// Item list whose rows must have columns literally named "DisplayMember" and
        /// "ValueMember". Those names are used regardless of the ValueColumnName/DisplayColumnName
        /// settings.
        /// </summary>
        protected DataTable m_datatableComboSource;

        /// <summary>
        /// Grid cell size used by Paint to snap X, Y and Width down to multiples of it when
        /// m_useGrid is set.
        /// </summary>
        protected Size m_sizeGridSize;
        protected bool m_useGrid;

        protected int m_integerTabIndex;

        protected int m_integerGroupIndex;

        protected bool m_isEnterNextFocus;

        protected bool m_useSelectExact;

        protected bool m_useCheckListExact;
        
        protected string m_stringTableName;
            #endregion

        /// <summary>
        /// Hidden from the property grid but saved to and restored from XML. AddXMLToWriter calls
        /// ToString() on it, so it must be non-null when saving.
        /// </summary>
        [Browsable(false)]
        public string TableName
        {
            get { return m_stringTableName; }
            set { m_stringTableName = value; }
        }

        [Browsable(true),
        Category("入力設定"),
        Description("入力補完機能の使用可否")]
        public bool SelectExact
        {
            get { return m_useSelectExact; }
            set { m_useSelectExact = value; }
        }

        [Browsable(true),
        Category("入力設定"),
        Description("リスト内のもののみ入力可能か")]
        public bool CheckListExact
        {
            get { return m_useCheckListExact; }
            set { m_useCheckListExact = value; }
        }

        [Browsable(true),
        Category("入力設定"),
        Description("Enterキーを押したときに次のフォーカスへ移動するか")]
        public bool EnterNextFocus
        {
            get { return m_isEnterNextFocus; }
            set { m_isEnterNextFocus = value; }
        }

        [Browsable(true),
        Category("検索設定"),
        Description("検索グループの設定、検索フォームでは同一グループのもののみ複数検索内容として記述できる。")]
        public int GroupIndex
        {
            get { return m_integerGroupIndex; }
            set { m_integerGroupIndex = value; }
        }

        [Browsable(true),
        Category("検索設定"),
        Description("タブインデックスの値。")]
        public int TabIndex
        {
            get { return m_integerTabIndex; }
            set { m_integerTabIndex = value; }
        }

        [Browsable(true),
        Category("検索設定"),
        Description("DataSourceSQLを指定した際に表示する列名")]
        public string DisplayColumnName
        {
            get { return m_stringDisplayMember; }
            set { m_stringDisplayMember = value; }
        }

        [Browsable(true),
        Category("検索設定"),
        Description("DataSourceSQLを指定した際に、表示されている文言に対応する値の列名")]
        public string ValueColumnName
        {
            get { return m_stringValueMember; }
            set { m_stringValueMember = value; }
        }

        [Browsable(true),
        Category("検索設定"),
        Description("コンボボックスの値を動的に背う精する場合に使用するSQL文")]
        public string DataSourceSQL
        {
            get { return m_stringDataSourceSQL; }
            set { m_stringDataSourceSQL = value; }
        }

        [Browsable(true),
        Category("検索設定"),
        Description("接合子の設定")]
        public enumANDOR ANDOR
        {
            get { return m_enumANDOR; }
            set { m_enumANDOR = value; }
        }

        /// <summary>
        /// Not shown in the designer. Its rows are persisted as DisplayItemList/ValueItemList
        /// attribute pairs.
        /// </summary>
        [Browsable(false)]
        public System.Data.DataTable ComboSource
        {
            get { return m_datatableComboSource; }
            set { m_datatableComboSource = value; }
        }

        [Browsable(true),
        Category("検索設定"),
        Description("入力された文字列に対する検索方法を指定します。")]
        public enumSelectType SelectType
        {
            get { return m_enumSelectType; }
            set { m_enumSelectType = value; }
        }

        [Browsable(true),
        Category("配色設定"),
        Description("背景色")]
        public Color BackgroundColor
        {
            get { return m_colorBackGround; }
            set { m_colorBackGround = value; }
        }

        /// <summary>
        /// Both dimensions must be non-zero when UseGrid is true, because Paint takes the region
        /// modulo these values.
        /// </summary>
        [Browsable(false)]
        public override Size GridSize
        {
            get { return m_sizeGridSize; }
            set { m_sizeGridSize = value; }
        }

        [Browsable(false)]
        public override bool UseGrid
        {
            get { return m_useGrid; }
            set { m_useGrid = value; }
        }

        [Browsable(false)]
        public Color BorderColor
        {
            get { return m_colorBorder; }
            set { m_colorBorder = value; }
        }

        /// <summary>
        /// Paint only checks whether this is greater than zero to decide whether to draw the button
        /// and outlines. The outlines always use 1-pixel pens.
        /// </summary>
        [Browsable(false)]
        public int BorderWidth
        {
            get { return m_integerBorderWidth; }
            set { m_integerBorderWidth = value; }
        }

        [Browsable(true),
        Description("使用するフォント")]
        public Font Font
        {
            get { return m_font; }
            set { m_font = value; }
        }

        [Browsable(true),
        Category("配色設定"),
        Description("文字の色")]

        public Color ForegroundColor
        {
            get { return m_colorForeGround; }
            set { m_colorForeGround = value; }
        }

        [Browsable(true),
        Description("サンプルとして表示される文字列")]
        public string Text
        {
            get { return m_stringSampleText; }
            set { m_stringSampleText = value; }
        }

        [Browsable(false)]
		public TextAlignmentType TextAlignment
		{
			get { return m_enumTextAlignment; }
			set { m_enumTextAlignment = value; }
		}

        [Browsable(false)]
		public TextVerticalAlignmentType TextVerticalAlignment
		{
			get { return m_enumTextVerticalAlignment; }
			set { m_enumTextVerticalAlignment = value; }
		}

        [Browsable(true),
         Category("検索設定"),
         Description("検索する列名")]
        public override string ColumnName
        {
            get { return m_stringColumnName; }
            set { m_stringColumnName = value; }
        }

        /// <summary>
        /// Returns the enum member name, for example "AND", which is the same text LoadFromXMLNode
        /// accepts.
        /// </summary>
        public override string GetANDOR()
        {
            return m_enumANDOR.ToString();
        }

        /// <summary>
        /// Writes one ComboBoxField element. Every scalar setting goes out as an attribute, and
        /// text, font and colours go out as child elements. ColumnName, ValueMember, DisplayMember,
        /// DataSourceSQL, TableName, the font and the combo table are dereferenced, so each must be
        /// non-null or the call throws before the element is finished.
        /// </summary>
        public override void AddXMLToWriter(ref XmlTextWriter CurrentWriter)
        {
            CurrentWriter.WriteStartElement("ComboBoxField");
            CurrentWriter.WriteAttributeString("x", X.ToString());
            CurrentWriter.WriteAttributeString("y", Y.ToString());
            CurrentWriter.WriteAttributeString("width", Width.ToString());
            CurrentWriter.WriteAttributeString("height", Height.ToString());
            CurrentWriter.WriteAttributeString("horAlignment", horizontalAlignment.ToString());
            CurrentWriter.WriteAttributeString("verAlignment", verticalAlignment.ToString());
            CurrentWriter.WriteAttributeString("Selectable", m_isSelectable.ToString());
            CurrentWriter.WriteAttributeString("SelectType", m_enumSelectType.ToString());
            CurrentWriter.WriteAttributeString("ColumnName", m_stringColumnName.ToString());
            CurrentWriter.WriteAttributeString("ANDOR", m_enumANDOR.ToString());
            CurrentWriter.WriteAttributeString("ValueType", m_enumValueType.ToString());
            CurrentWriter.WriteAttributeString("ValueMember", m_stringValueMember.ToString());
            CurrentWriter.WriteAttributeString("DisplayMember", m_stringDisplayMember.ToString());
            CurrentWriter.WriteAttributeString("DataSourceSQL", m_stringDataSourceSQL.ToString());
            // ItemCount tells LoadFromXMLNode how many indexed item attribute pairs to look for.
            CurrentWriter.WriteAttributeString("ItemCount", m_datatableComboSource.Rows.Count.ToString());
            CurrentWriter.WriteAttributeString("TabIndex", m_integerTabIndex.ToString());
            CurrentWriter.WriteAttributeString("GroupIndex", m_integerGroupIndex.ToString());
            CurrentWriter.WriteAttributeString("EnterNextFocus", m_isEnterNextFocus.ToString());
            CurrentWriter.WriteAttributeString("CheckListExact", m_useCheckListExact.ToString());
            CurrentWriter.WriteAttributeString("SelectExact", m_useSelectExact.ToString());
            // Items are flattened into numbered attributes. With two rows the element gets
            // DisplayItemList0, ValueItemList0, DisplayItemList1 and ValueItemList1.
            for (int i = 0; m_datatableComboSource.Rows.Count > i; i++)
            {
                CurrentWriter.WriteAttributeString("DisplayItemList" + i.ToString(), m_datatableComboSource.Rows[i]["DisplayMember"].ToString());
                CurrentWriter.WriteAttributeString("ValueItemList" + i.ToString(), m_datatableComboSource.Rows[i]["ValueMember"].ToString());
            }
            // All attributes must be written before the first child element starts, or later
            // attributes would land on the child, so TableName stays ahead of the text element.
            CurrentWriter.WriteAttributeString("TableName", m_stringTableName.ToString());
            
            CurrentWriter.WriteStartElement("text");
            CurrentWriter.WriteAttributeString("horAlignment", m_enumTextAlignment.ToString());
            CurrentWriter.WriteAttributeString("verAlignment", m_enumTextVerticalAlignment.ToString());
            CurrentWriter.WriteString(m_stringSampleText);
            CurrentWriter.WriteEndElement();

            CurrentWriter.WriteStartElement("font");
            // Only family, size and style are stored. Helpers.ResolveFont rebuilds the font from
            // this element on load.
            CurrentWriter.WriteAttributeString("family", m_font.FontFamily.Name);
            CurrentWriter.WriteAttributeString("size", m_font.Size.ToString());
            CurrentWriter.WriteAttributeString("style", m_font.Style.ToString());
            CurrentWriter.WriteEndElement();

            CurrentWriter.WriteStartElement("foregroundColor");
            // Color.Name yields a known colour name, or a hex ARGB string for other colours, and
            // Helpers.ResolveColor reads it back on load.
            CurrentWriter.WriteAttributeString("color", m_colorForeGround.Name);
            CurrentWriter.WriteEndElement();

            CurrentWriter.WriteStartElement("backgroundColor");
            CurrentWriter.WriteAttributeString("color", m_colorBackGround.Name);
            CurrentWriter.WriteEndElement();

            CurrentWriter.WriteStartElement("border");
            CurrentWriter.WriteAttributeString("width", m_integerBorderWidth.ToString());
            CurrentWriter.WriteAttributeString("color", m_colorBorder.Name);
            CurrentWriter.WriteEndElement();

            CurrentWriter.WriteEndElement();
        }

        /// <summary>
        /// Builds the WHERE fragment for this field from the column name, the select type and the
        /// value type. With ColumnName "PRICE" and Num, GreaterThanSign gives "PRICE &gt;
        /// $D{PRICE}". With String, Equal gives "PRICE = '$D{PRICE}'". If no case matches, the
        /// result is an empty string.
        /// </summary>
        public override string GetSQLText()
        {
            string stringText = "";
            switch (m_enumSelectType)
            {
                case enumSelectType.Equal:
                    stringText = m_stringColumnName + " = " + GetValue();
                    break;

                case enumSelectType.NotEqual:
                    // Expressed as NOT applied to an equality rather than a distinct operator,
                    // e.g. "NOT CODE = '$D{CODE}'".
                    stringText = "NOT " + m_stringColumnName + " = " + GetValue();
                    break;

                case enumSelectType.LessThanSign:
                    stringText = m_stringColumnName + " < " + GetValue();
                    break;

                case enumSelectType.LessThanEqualSign:
                    stringText = m_stringColumnName + " <= " + GetValue();
                    break;

                case enumSelectType.GreaterThanSign:
                    stringText = m_stringColumnName + " > " + GetValue();
                    break;

                case enumSelectType.GreaterThanEqualSign:
                    stringText = m_stringColumnName + " >= " + GetValue();
                    break;

                case enumSelectType.LikeLeft:
                    // The Like cases call the overload that adds % wildcards. With ColumnName
                    // "NAME", LikeRight gives "NAME LIKE '$D{NAME}%'".
                    stringText = m_stringColumnName + " LIKE " + GetValue(m_enumSelectType);
                    break;

                case enumSelectType.LikeRight:
                    stringText = m_stringColumnName + " LIKE " + GetValue(m_enumSelectType);
                    break;

                case enumSelectType.LikeBoth:
                    stringText = m_stringColumnName + " LIKE " + GetValue(m_enumSelectType);
                    break;
            }
            return stringText;
        }
        /// <summary>
        /// Restores the state written by AddXMLToWriter. Geometry is required, while most other
        /// attributes are optional and leave the current value when absent or unrecognised.
        /// m_datatableComboSource must already exist with the two item columns before items are
        /// loaded.
        /// </summary>
        public override void LoadFromXMLNode(XmlNode CurrentNode)
        {
            // x, y, width and height are mandatory: a missing one makes the indexer return null
            // and the .Value access throws. They go through the property setters, so they are
            // applied under whatever alignment is current before the alignment attributes are
            // read.
            X = Convert.ToInt32(CurrentNode.Attributes["x"].Value);
            Y = Convert.ToInt32(CurrentNode.Attributes["y"].Value);
            Width = Convert.ToInt32(CurrentNode.Attributes["width"].Value);
            Height = Convert.ToInt32(CurrentNode.Attributes["height"].Value);
            // Assigns the backing fields directly, so the alignment setters' repositioning to page
            // margins does not run and the loaded X and Y are kept.
            if (CurrentNode.Attributes["horAlignment"] != null)
                horizontalAlignment = ResolveHorizontalAlignment(CurrentNode.Attributes["horAlignment"].Value);
            if (CurrentNode.Attributes["verAlignment"] != null)
                verticalAlignment = ResolveVerticalAlignment(CurrentNode.Attributes["verAlignment"].Value);
            if (CurrentNode.Attributes["Selectable"] != null)
                m_isSelectable = Convert.ToBoolean(CurrentNode.Attributes["Selectable"].Value);

            if (CurrentNode.Attributes["SelectType"] != null)
            {
                // A name that matches no case leaves m_enumSelectType unchanged. The same holds
                // for the ANDOR and ValueType switches below.
                switch (CurrentNode.Attributes["SelectType"].Value.ToString())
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
            if (CurrentNode.Attributes["ColumnName"] != null)
                m_stringColumnName = CurrentNode.Attributes["ColumnName"].Value.ToString();

            if (CurrentNode.Attributes["ANDOR"] != null)
            {
                switch (CurrentNode.Attributes["ANDOR"].Value.ToString())
                {
                    case "AND":
                        m_enumANDOR = enumANDOR.AND;
                        break;

                    case "OR":
                        m_enumANDOR = enumANDOR.OR;
                        break;
                }
            }

            if (CurrentNode.Attributes["ValueType"] != null)
            {
                switch (CurrentNode.Attributes["ValueType"].Value.ToString())
                {
                    case "Num":
                        m_enumValueType = enumValueType.Num;
                        break;

                    case "String":
                        m_enumValueType = enumValueType.String;
                        break;
                }
            }

            if (CurrentNode.Attributes["ValueMember"] != null)
                m_stringValueMember = CurrentNode.Attributes["ValueMember"].Value.ToString();
            if (CurrentNode.Attributes["DisplayMember"] != null)
                m_stringDisplayMember = CurrentNode.Attributes["DisplayMember"].Value.ToString();
            if (CurrentNode.Attributes["DataSourceSQL"] != null)
                m_stringDataSourceSQL = CurrentNode.Attributes["DataSourceSQL"].Value.ToString();

            // Without ItemCount the existing table contents are kept. With it, the table is
            // replaced by the saved items.
            if (CurrentNode.Attributes["ItemCount"] != null)
            {
                // Clear empties the rows before re-adding, so loading the same node twice does not
                // duplicate items.
                m_datatableComboSource.Clear();
                int intItemCount = int.Parse(CurrentNode.Attributes["ItemCount"].Value.ToString());
                for (int i = 0; i < intItemCount; i++)
                {
                    // An index whose display or value attribute is missing is skipped, so the
                    // table can end up with fewer rows than ItemCount.
                    if (CurrentNode.Attributes["DisplayItemList" + i.ToString()] != null &&
                        CurrentNode.Attributes["ValueItemList" + i.ToString()] != null)
                    {
                        DataRow datarowNewRow = m_datatableComboSource.NewRow();
                        datarowNewRow.BeginEdit();
                        datarowNewRow["DisplayMember"] = CurrentNode.Attributes["DisplayItemList" + i.ToString()].Value.ToString();
                        datarowNewRow["ValueMember"] = CurrentNode.Attributes["ValueItemList" + i.ToString()].Value.ToString();
                        datarowNewRow.EndEdit();
                        m_datatableComboSource.Rows.Add(datarowNewRow);
                    }
                }
                // Marks the loaded rows as unchanged, so they do not show up as pending additions.
                m_datatableComboSource.AcceptChanges();
            }
            if (CurrentNode.Attributes["TableName"] != null)
                m_stringTableName = CurrentNode.Attributes["TableName"].Value.ToString();
            if (CurrentNode.Attributes["TabIndex"] != null)
                m_integerTabIndex = int.Parse(CurrentNode.Attributes["TabIndex"].Value.ToString());
            if (CurrentNode.Attributes["GroupIndex"] != null)
                m_integerGroupIndex = int.Parse(CurrentNode.Attributes["GroupIndex"].Value.ToString());

            if (CurrentNode.Attributes["EnterNextFocus"] != null)
            {
                // Only the exact strings "True" and "False", which bool.ToString() produces, are
                // recognised. Any other text leaves the flag unchanged.
                switch (CurrentNode.Attributes["EnterNextFocus"].Value.ToString())
                {
                    case "True":
                        m_isEnterNextFocus = true;
                        break;

                    case "False":
                        m_isEnterNextFocus = false;
                        break;
                }
            }

            // bool.Parse accepts either letter case but throws on any other text, unlike the
            // EnterNextFocus switch above.
            if (CurrentNode.Attributes["CheckListExact"] != null)
                m_useCheckListExact = bool.Parse(CurrentNode.Attributes["CheckListExact"].Value.ToString());
            if (CurrentNode.Attributes["SelectExact"] != null)
                m_useSelectExact = bool.Parse(CurrentNode.Attributes["SelectExact"].Value.ToString());

            // Child elements carry the text, font, colours and border. Unknown element names are
            // ignored.
            XmlNodeList list = CurrentNode.ChildNodes;
            for (int i = 0; list.Count > i; i++)
            {
                switch (list[i].Name)
                {
                    case "text":
                        m_stringSampleText = list[i].InnerText;

                        // A missing or unrecognised horizontal alignment falls back to Left.
                        switch ((list[i].Attributes["horAlignment"] == null) ? "Left" : list[i].Attributes["horAlignment"].Value)
                        {
                            case "Center":
                                m_enumTextAlignment = TextAlignmentType.Center;
                                break;

                            case "Right":
                                m_enumTextAlignment = TextAlignmentType.Right;
                                break;

                            case "Justified":
                                m_enumTextAlignment = TextAlignmentType.Justified;
                                break;

                            default:
                                m_enumTextAlignment = TextAlignmentType.Left;
                                break;
                        }

                        if (list[i].Attributes["verAlignment"] != null)
                        {
                            switch (list[i].Attributes["verAlignment"].Value)
                            {
                                case "Middle":
                                    m_enumTextVerticalAlignment = TextVerticalAlignmentType.Middle;
                                    break;

                                case "Bottom":
                                    m_enumTextVerticalAlignment = TextVerticalAlignmentType.Bottom;
                                    break;
                            }
                        }
                        break;

                    case "font":
                        m_font = Helpers.ResolveFont(list[i]);
                        break;

                    case "foregroundColor":
                        // A missing or unresolvable colour is swallowed, and the previous colour
                        // stays.
                        try
                        {
                            m_colorForeGround = Helpers.ResolveColor(list[i].Attributes["color"].Value);
                        }
                        catch (Exception) { }
                        break;

                    case "backgroundColor":
                        try
                        {
                            m_colorBackGround = Helpers.ResolveColor(list[i].Attributes["color"].Value);
                        }
                        catch (Exception) { }
                        break;

                    case "border":
                        try
                        {
                            m_colorBorder = Helpers.ResolveColor(list[i].Attributes["color"].Value);
                            // Width defaults to 0 when absent. If the colour resolves but the
                            // width fails to convert, the new colour is kept and the width is not.
                            m_integerBorderWidth = (list[i].Attributes["width"] == null) ? 0 : System.Convert.ToInt32(list[i].Attributes["width"].Value); ;
                        }
                        catch (Exception) { }
                        break;
                }
            }
        }
		#region Custom Properties
		/// <summary>
		/// Setting the alignment moves the field against the page margins of document, which must
		/// be set first. None only records the value and leaves X alone.
		/// </summary>
		[Browsable(false)]
		public override HorizontalAlignmentTypes HorizontalAlignment
		{
			get { return horizontalAlignment; }
			set 
			{ 
				horizontalAlignment = value;
				switch (horizontalAlignment)
				{
					case HorizontalAlignmentTypes.Center:
						// Centres the field within the printable width. With a page 850 wide,
						// margins of 100 and a field width of 200: (850-100+100)/2 - 200/2 = 325.
						m_rectangleRegion.X = (document.DefaultPageSettings.Bounds.Width - document.Margins.Right + document.Margins.Left)/2-this.Width/2;
						break;
					case HorizontalAlignmentTypes.Right:
						// Places the right edge on the right margin.
						m_rectangleRegion.X = document.DefaultPageSettings.Bounds.Right-document.Margins.Right-this.Width;
						break;
					case HorizontalAlignmentTypes.Left:
						m_rectangleRegion.X = document.Margins.Left;
						break;
					default:
						break;
				}
			}
		}

		/// <summary>
		/// Resizes while keeping the edge or centre named by VerticalAlignment fixed.
		/// </summary>
		[Browsable(true),
        Description("オブジェクトの高さ")]
		public override int Height
		{
			get	{ return m_rectangleRegion.Height; }
			set	
			{ 
				if (VerticalAlignment == VerticalAlignmentTypes.Top ||
					VerticalAlignment == VerticalAlignmentTypes.None)
				{
					m_rectangleRegion.Height = value;
				}
				else if (VerticalAlignment == VerticalAlignmentTypes.Bottom)
				{
					// Keeps the bottom edge. With Y=100 and Height=20, setting 30 gives Y=90, and
					// the bottom stays at 120.
					m_rectangleRegion.Y = m_rectangleRegion.Y - value + m_rectangleRegion.Height;
					m_rectangleRegion.Height = value; 
				}
				else if (VerticalAlignment == VerticalAlignmentTypes.Middle)
				{
					// Keeps the centre. With Y=100 and Height=20, setting 30 gives Y=100-15+10=95,
					// so the centre stays at 110. Integer halving can shift odd sizes by a pixel.
					m_rectangleRegion.Y = m_rectangleRegion.Y - value/2 + m_rectangleRegion.Height/2;
					m_rectangleRegion.Height = value;  
				}
			}
		}

        [Browsable(true),
        Description("デザイナ上で選択可能かどうか")]
        public override bool Selectable
        {
            get { return m_isSelectable; }
            set { m_isSelectable = value; }
        }

        /// <summary>
        /// Vertical counterpart of HorizontalAlignment: it snaps Y to the top margin, the bottom
        /// margin or the middle of the printable height.
        /// </summary>
        [Browsable(false)]
		public override VerticalAlignmentTypes VerticalAlignment
		{
			get { return verticalAlignment; }
			set 
			{ 
				verticalAlignment = value;
				switch (verticalAlignment)
				{
					case VerticalAlignmentTypes.Middle:
						m_rectangleRegion.Y = (document.DefaultPageSettings.Bounds.Height - document.Margins.Bottom + document.Margins.Top)/2-this.Height/2;
						break;
					case VerticalAlignmentTypes.Bottom:
						m_rectangleRegion.Y = document.DefaultPageSettings.Bounds.Bottom-document.Margins.Bottom-this.Height;
						break;
					case VerticalAlignmentTypes.Top:
						m_rectangleRegion.Y = document.Margins.Top;
						break;
					default:
						break;
				}
			}
		}
        [Browsable(true),
        Category("検索設定"),
        Description("値の種別")]
        public enumValueType ValueType
        {
            get { return m_enumValueType; }
            set { m_enumValueType = value; }
        }
		/// <summary>
		/// Resizes while keeping the edge or centre named by HorizontalAlignment fixed, mirroring
		/// Height.
		/// </summary>
		[Browsable(true),
		Description("オブジェクトの幅")]
		public override int Width
		{
			get	{ return m_rectangleRegion.Width; }
			set	
			{ 
				if (HorizontalAlignment == HorizontalAlignmentTypes.Left ||
					HorizontalAlignment == HorizontalAlignmentTypes.None)
				{
					m_rectangleRegion.Width = value; 
				}
				else if (HorizontalAlignment == HorizontalAlignmentTypes.Right)
				{
					// Keeps the right edge. With X=100 and Width=50, setting 70 gives X=80, and
					// the right edge stays at 150.
					m_rectangleRegion.X = m_rectangleRegion.X - value + m_rectangleRegion.Width;
					m_rectangleRegion.Width = value; 
				}
				else if (HorizontalAlignment == HorizontalAlignmentTypes.Center)
				{
					// Keeps the centre. With X=100 and Width=50, setting 90 gives X=100-45+25=80,
					// so the centre stays at 125.
					m_rectangleRegion.X = m_rectangleRegion.X - value/2 + m_rectangleRegion.Width/2;
					m_rectangleRegion.Width = value; 
				}

			}
		}

		/// <summary>
		/// Moves the left edge. Under Right or Center alignment the width changes so the anchored
		/// edge or centre stays where it was.
		/// </summary>
		[Browsable(true),
		Description("オブジェクトの開始位置")]
		public override int X
		{
			get	{ return m_rectangleRegion.X; }
			set	
			{ 
				// Left alignment matches none of these branches, so a new X is ignored and the
				// position set by the alignment stays.
				if (HorizontalAlignment == HorizontalAlignmentTypes.None)
				{
					m_rectangleRegion.X = value; 
				}
				else if (HorizontalAlignment == HorizontalAlignmentTypes.Right)
				{
					// Keeps the right edge. With X=100 and Width=50, setting X=80 gives Width=70,
					// and the right edge stays at 150.
					m_rectangleRegion.Width = m_rectangleRegion.Width + m_rectangleRegion.X - value;
					m_rectangleRegion.X = value; 
				}
				else if (HorizontalAlignment == HorizontalAlignmentTypes.Center)
				{
					// Keeps the centre. With X=100 and Width=50, setting X=80 gives Width=90, and
					// the centre stays at 125.
					m_rectangleRegion.Width = m_rectangleRegion.Width + 2*(m_rectangleRegion.X - value);
					m_rectangleRegion.X = value; 
				}
			}
		}

		/// <summary>
		/// Moves the top edge, resizing under Bottom or Middle alignment to hold the anchored edge
		/// or centre. Top alignment ignores the value.
		/// </summary>
		[Browsable(true),
		Description("オブジェクトの開始位置")]
		public override int Y
		{
			get	{ return m_rectangleRegion.Y;}
			set	
			{ 
				if (VerticalAlignment == VerticalAlignmentTypes.None)
				{
					m_rectangleRegion.Y = value; 
				}
				else if (VerticalAlignment == VerticalAlignmentTypes.Bottom)
				{
					m_rectangleRegion.Height = m_rectangleRegion.Height + m_rectangleRegion.Y - value;
					m_rectangleRegion.Y = value; 
				}
				else if (VerticalAlignment == VerticalAlignmentTypes.Middle)
				{
					m_rectangleRegion.Height = m_rectangleRegion.Height + 2*(m_rectangleRegion.Y - value);
					m_rectangleRegion.Y = value; 
				}
			}
		}
		#endregion

		#region Private Methods
        /// <summary>
        /// Builds the quoted LIKE pattern around the $D{column} placeholder. Num and String produce
        /// identical text here, and a non-Like select type yields an empty string.
        /// </summary>
        private string GetValue(enumSelectType selectType)
        {
            string stringText = "";
            switch (m_enumValueType)
            {
                case enumValueType.Num:
                    switch (selectType)
                    {
                        case enumSelectType.LikeLeft:
                            stringText = "'%$D{" + m_stringColumnName + "}'";
                            break;

                        case enumSelectType.LikeRight:
                            stringText = "'$D{" + m_stringColumnName + "}%'";
                            break;

                        case enumSelectType.LikeBoth:
                            stringText = "'%$D{" + m_stringColumnName + "}%'";
                            break;
                    }
                    break;

                case enumValueType.String:
                    switch (selectType)
                    {
                        case enumSelectType.LikeLeft:
                            stringText = "'%$D{" + m_stringColumnName + "}'";
                            break;

                        case enumSelectType.LikeRight:
                            stringText = "'$D{" + m_stringColumnName + "}%'";
                            break;

                        case enumSelectType.LikeBoth:
                            stringText = "'%$D{" + m_stringColumnName + "}%'";
                            break;
                    }
                    break;
            }
            return stringText;
        }

        /// <summary>
        /// Builds the operand for comparison filters: the $D{column} placeholder, bare for Num and
        /// in single quotes for String.
        /// </summary>
        private string GetValue()
        {
            string stringText = "";
            switch (m_enumValueType)
            {
                case enumValueType.Num:
                    stringText = "$D{" + m_stringColumnName + "}";
                    break;

                case enumValueType.String:
                    stringText = "'$D{" + m_stringColumnName + "}'";
                    break;
            }
            return stringText;
        }

		/// <summary>
		/// Draws one already-wrapped line at yPos, placing it horizontally by TextAlignment. isLast
		/// is only passed on to the justified drawing.
		/// </summary>
		private void drawSimpleString(System.Drawing.Graphics g, string txt, int yPos, bool isLast)
		{
			int xPos = 0;

			System.Drawing.SizeF StringSize = g.MeasureString(txt, m_font);

			switch (TextAlignment)
			{
				case TextAlignmentType.Center:
                    // Centres on the region's midpoint and ignores the inner padding, unlike Left
                    // and Right.
                    xPos = m_rectangleRegion.X + m_rectangleRegion.Width/2 - (int)StringSize.Width/2;
					g.DrawString(txt, m_font, new System.Drawing.SolidBrush(m_colorForeGround), new System.Drawing.Point(xPos, yPos));
					break;

				case TextAlignmentType.Right:
					xPos = m_rectangleRegion.Right - m_integerInnerPadding - (int)StringSize.Width; 
					g.DrawString(txt, m_font, new System.Drawing.SolidBrush(m_colorForeGround), new System.Drawing.Point(xPos, yPos));
					break;

				case TextAlignmentType.Justified:
					// A line starting with a tab is fully trimmed and flagged, while other lines
					// lose only trailing spaces before justified drawing.
					if (txt.StartsWith("\t"))
						drawJustified(g, txt.Trim(), yPos, isLast, true);
					else
						drawJustified(g, txt.TrimEnd(new Char[]{' '}), yPos, isLast, false);
					break;

				case TextAlignmentType.Left:
				default:
					xPos = m_rectangleRegion.X + m_integerInnerPadding; 
					g.DrawString(txt, m_font, new System.Drawing.SolidBrush(m_colorForeGround), new System.Drawing.Point(xPos, yPos));
					break;
			}
		}

		/// <summary>
		/// Word-wraps the sample text into m_arraylistComboBoxFields, breaking after the last space
		/// that fits within the region width minus padding, then hands the lines to startPainting.
		/// Text that does not fit above the bottom padding is dropped.
		/// </summary>
		private void drawText(System.Drawing.Graphics g)
		{
            // Empty sample text draws nothing and leaves the previous line list in place.
            if (m_stringSampleText.Length == 0)
                return;

            m_arraylistComboBoxFields.Clear();
			string line				= "";
			int oldLineStart		= -1, 
                charPointer         = -1;

			int yPos				= m_rectangleRegion.Top + m_integerInnerPadding;
			System.Drawing.SizeF StringSize	= g.MeasureString(line, m_font);

			// Stops when the next line would cross the bottom padding or when every character has
			// been consumed. charPointer is advanced inside the condition.
			while ((yPos + StringSize.Height) <= (m_rectangleRegion.Bottom - m_integerInnerPadding) && 
                    m_stringSampleText.Length>(charPointer=charPointer +1))
			{
				string charc = m_stringSampleText.Substring(charPointer, 1);
				line += charc;

				StringSize = g.MeasureString(line, m_font);
				// The line just grew past the available width, so it is closed at a break point.
				if (StringSize.Width > (m_rectangleRegion.Width-2*m_integerInnerPadding)  )
				{
					// No space has been seen on this line, so the break falls before the
					// overflowing character, and that character is read again for the next line.
					if (oldLineStart == -1)
					{
						line = line.Substring(0, line.Length-1);
						charPointer--;
					}
					else
					{
						// Cuts back to the last space and resumes after it. For "ab cd"
						// overflowing at 'd' (index 4) with the space at 2, the line becomes "ab "
						// and reading restarts at 'c'.
						line = line.Substring(0, line.Length - (charPointer-oldLineStart));
						charPointer = oldLineStart;
					}

                    m_arraylistComboBoxFields.Add(line);
					yPos += (int)StringSize.Height + m_integerComboBoxFieldSpacing;

					line = "";
                    oldLineStart = -1;
                }
				else
				{
					// The final character fit, so the remaining partial line is kept as the last
					// line.
					if (charPointer == m_stringSampleText.Length-1)
                        m_arraylistComboBoxFields.Add(line);
					else
					{
						// Remembers the latest space as the preferred break point for this line.
						if (charc.Equals(" "))
                            oldLineStart = charPointer;
					}
				}
			} 
            startPainting(g);
        }

        /// <summary>
        /// Places the wrapped block vertically by m_enumTextVerticalAlignment, then draws each
        /// line. Every line advances by the same fixed height plus spacing.
        /// </summary>
        private void startPainting(Graphics g)
        {
            // Measuring one fixed sample string gives a single line height used for all lines and
            // for the block height.
            int LineHeight = (int)g.MeasureString("This is dummy text", m_font).Height;

            int yPos = 0;
            switch (m_enumTextVerticalAlignment)
            {
                case TextVerticalAlignmentType.Bottom:
                    // With bottom 200, padding 2, two lines of height 15 and spacing 3:
                    // 200-2-30-3=165 for the first line.
                    yPos = m_rectangleRegion.Bottom - m_integerInnerPadding
                        - m_arraylistComboBoxFields.Count * LineHeight
                        - (m_arraylistComboBoxFields.Count - 1) * m_integerComboBoxFieldSpacing;
                    break;

                case TextVerticalAlignmentType.Middle:
                    // Centres the block: the region midpoint minus half of (lines × height +
                    // gaps). Top alignment, None and any other value use the top padding instead.
                    yPos = m_rectangleRegion.Top + m_rectangleRegion.Height / 2
                        - (m_arraylistComboBoxFields.Count * LineHeight
                        + (m_arraylistComboBoxFields.Count - 1) * m_integerComboBoxFieldSpacing)/ 2;
                    break;

                default:
                    yPos = m_rectangleRegion.Top + m_integerInnerPadding;
                    break;
            }

            // Only the final line is flagged as last, which matters for justified drawing.
            for (int i = 0; i< m_arraylistComboBoxFields.Count; i++)
            {
                drawSimpleString(g, m_arraylistComboBoxFields[i].ToString(), yPos, (i == m_arraylistComboBoxFields.Count - 1));
                yPos = yPos + LineHeight + m_integerComboBoxFieldSpacing;
            }
        }

        /// <summary>
        /// Builds a copy through the public setters. TabIndex, GroupIndex, EnterNextFocus,
        /// TableName, Selectable and the alignments are not assigned here, so the copy keeps the
        /// values a new instance starts with.
        /// </summary>
        public override object Clone()
        {
            ComboBoxField newComboBoxField = new ComboBoxField();
            // document is assigned before any geometry.
            newComboBoxField.document = this.document;
            newComboBoxField.Text = this.Text;
            newComboBoxField.X = this.X;
            newComboBoxField.Y = this.Y;
            newComboBoxField.Width = this.Width;
            newComboBoxField.Height = this.Height;
            newComboBoxField.BorderWidth = this.BorderWidth;
            newComboBoxField.BorderColor = this.BorderColor;
            newComboBoxField.BackgroundColor = this.BackgroundColor;
            newComboBoxField.Font = this.Font;
            newComboBoxField.TextAlignment = this.TextAlignment;
            newComboBoxField.TextVerticalAlignment = this.TextVerticalAlignment;
            newComboBoxField.ForegroundColor = this.ForegroundColor;
            newComboBoxField.SelectType = this.SelectType;
            newComboBoxField.ColumnName = this.ColumnName;
            newComboBoxField.ANDOR = this.ANDOR;
            newComboBoxField.ValueType = this.ValueType;
            newComboBoxField.GridSize = this.GridSize;
            newComboBoxField.UseGrid = this.UseGrid;
            newComboBoxField.ValueColumnName = ValueColumnName;
            newComboBoxField.DisplayColumnName = DisplayColumnName;
            newComboBoxField.DataSourceSQL = DataSourceSQL;
            // The DataTable, like the Font, is assigned by reference, so the copy and the original
            // share the same item rows.
            newComboBoxField.ComboSource = ComboSource;
            newComboBoxField.CheckListExact = CheckListExact;
            newComboBoxField.SelectExact = SelectExact;
            return newComboBoxField;
        }
        #endregion
        #region ICustomPaint_EX メンバ

        /// <summary>
        /// Rectangle is a struct, so callers get a copy and cannot move the field through it.
        /// </summary>
        public override Rectangle GetRegion()
        {
            return (m_rectangleRegion);
        }
        #endregion

        #region ICustomPaint メンバ

        /// <summary>
        /// Height is recomputed from the text on every paint, the region is optionally snapped to
        /// the grid, and then the background, combo button, wrapped text and two index badges are
        /// drawn in that order.
        /// </summary>
        public override void Paint(System.Drawing.Graphics g)
        {
            System.Drawing.StringFormat stringFormat = new System.Drawing.StringFormat();
            SizeF StringSize = g.MeasureString(this.Text, this.Font, 1000, stringFormat);
            // The text is measured with a 1000-pixel layout width plus 6 pixels of padding.
            // Assigning through the Height property keeps the edge or centre named by
            // VerticalAlignment fixed.
            this.Height = (int)StringSize.Height + 6;

            if (m_useGrid)
            {
                // Rounds Y, Width and X down to grid multiples. Height is not snapped. With a grid
                // of 10, X=23 becomes 20.
                this.m_rectangleRegion.Y -= this.m_rectangleRegion.Y % this.GridSize.Height;
                this.m_rectangleRegion.Width -= this.m_rectangleRegion.Width % this.GridSize.Width;
                this.m_rectangleRegion.X -= this.m_rectangleRegion.X % this.GridSize.Width;
            }

            // ベタ塗りの背景の描画
            if (this.BackgroundColor != Color.Transparent)
                g.FillRectangle(new SolidBrush(this.BackgroundColor), this.m_rectangleRegion);

            // Splits the region into a square button at the right, with side equal to the height,
            // and a text area to its left. Each is outlined.
            if (this.BorderWidth > 0)
            {
                Rectangle newRectangle1 = this.m_rectangleRegion;
                Rectangle buttonRectangle = this.m_rectangleRegion;
                // With X=10, Width=100 and Height=20, the button starts at X=90 with width 20, and
                // the text area becomes 80 wide.
                newRectangle1.X += newRectangle1.Width - newRectangle1.Height;
                newRectangle1.Width = newRectangle1.Height;
                buttonRectangle.Width -= buttonRectangle.Height;
                g.FillRectangle(new SolidBrush(SystemColors.Control), newRectangle1);
                g.DrawRectangle(new Pen(this.m_colorBorder, 1), buttonRectangle);
                g.DrawRectangle(new Pen(this.m_colorBorder, 1), newRectangle1);
                StringFormat stringformat = new StringFormat();
                stringformat.Alignment = StringAlignment.Far;
                stringformat.LineAlignment = StringAlignment.Center;
                // Draws a Marlett glyph right-aligned and vertically centred in the button square,
                // in the border colour.
                g.DrawString("6", new Font("Marlett", 9), new SolidBrush(this.m_colorBorder), (RectangleF)newRectangle1, stringformat);
            }
            // Text is drawn after the background and button so it appears on top of them.
            drawText(g);

            // A 15×15 dark-blue badge in the top-right corner shows TabIndex. The dark-green badge
            // just left of it shows GroupIndex. Both are drawn last so they overlay the text.
            g.FillRectangle(new SolidBrush(Color.DarkBlue), (float)(this.m_rectangleRegion.X + this.m_rectangleRegion.Width - 15), (float)this.m_rectangleRegion.Y, 15f, 15f);
            g.DrawString(this.m_integerTabIndex.ToString(), this.Font, new SolidBrush(Color.White), (float)(this.m_rectangleRegion.X + this.m_rectangleRegion.Width - 15), (float)this.m_rectangleRegion.Y);

            g.FillRectangle(new SolidBrush(Color.DarkGreen), (float)(this.m_rectangleRegion.X + this.m_rectangleRegion.Width - 30), (float)this.m_rectangleRegion.Y, 15f, 15f);
            g.DrawString(this.m_integerGroupIndex.ToString(), this.Font, new SolidBrush(Color.White), (float)(this.m_rectangleRegion.X + this.m_rectangleRegion.Width - 30), (float)this.m_rectangleRegion.Y);
        }

        #endregion
    }
}
