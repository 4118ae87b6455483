/*
 * Describes a check-box search field that a layout designer places on a printed page. The field
 * turns its settings into a SQL condition, stores and restores itself as XML, and paints itself
 * with its caption. Every position and size lives in m_rectangleRegion. The X, Y, Width and Height
 * setters change that rectangle according to the current alignment, so the order of assignments
 * matters when building or restoring an instance. GetSQLText picks one GetValue overload by the
 * select type, and Paint snaps to the grid, draws the box, wraps the caption through drawText and
 * startPainting, then draws the index badges.
 */
using System;
using System.Xml;
using System.Drawing;
using System.Collections;
using System.Windows.Forms;
using System.ComponentModel;
using System.Windows.Forms.Design;
using System.Drawing.Drawing2D;
using System.Drawing.Printing;
namespace jp.co.braravel.CyriVio
{
    public partial class CheckBoxField : ICustomPaint
    {
        #region フィールド変数
        protected string m_stringSampleText;
        protected Font m_font;
        protected Color m_colorForeGround;
        protected Color m_colorBackGround;
        protected Color m_colorBorder;
        /// <summary>
        /// Used only as a switch in Paint: a width above zero makes the check box glyph appear. The
        /// width itself never changes how the box is sized.
        /// </summary>
        protected Int32 m_integerBorderWidth;
        /// <summary>
        /// Inset from the region's edges, used both when wrapping caption lines in drawText and
        /// when placing them in drawSimpleString and startPainting.
        /// </summary>
        protected Int32 m_integerInnerPadding;
        /// <summary>
        /// Extra vertical gap in pixels added between wrapped caption lines, and counted once less
        /// than the number of lines when sizing the text block.
        /// </summary>
        protected Int32 mLineSpacing;
        protected bool m_isSelectable;
        protected enumSelectType m_enumSelectType;
        protected enumCheckedValue m_enumCheckedValue;
        protected string m_stringValue;
        protected string m_stringColumnName;
        protected enumANDOR m_enumANDOR;
        protected TextAlignmentType m_enumTextAlignment;
        protected TextVerticalAlignmentType m_enumTextVerticalAlignment;
        /// <summary>
        /// Bounds of the field in page coordinates; the X, Y, Width and Height properties read from
        /// it and write to it, and GetRegion returns a copy of this struct.
        /// </summary>
        protected Rectangle m_rectangleRegion;
        /// <summary>
        /// Holds the wrapped caption lines; drawText clears and rebuilds it on every paint, and
        /// startPainting then reads it.
        /// </summary>
        protected ArrayList m_arraylistLines;
        protected Size m_sizeGridSize;
        protected bool m_useGrid;
        protected Int32 m_integerTabIndex;
        protected Int32 m_integerGroupIndex;
        #endregion

        /// <summary>
        /// Justified has no branch of its own when loading: LoadFromXMLNode maps the names Center,
        /// Right and Justified, and any other name falls back to Left.
        /// </summary>
        public enum TextAlignmentType
        {
            Left = 1,
            Center = 2,
            Right = 3,
            Justified = 4,
            None = 5
        }

        public enum TextVerticalAlignmentType
        {
            Top = 1,
            Middle = 2,
            Bottom = 3,
            None = 4
        }

        #region プロパティ
        /// <summary>
        /// Shown as a badge on the dark green square in Paint and saved as the GroupIndex
        /// attribute.
        /// </summary>
        [DescriptionAttribute("検索グループの設定、検索フォームでは同一グループのもののみ複数検索内容として記述できる。")]
        [CategoryAttribute("検索設定")]
        public Int32 GroupIndex
        {
            set { m_integerGroupIndex = value; }
            get { return m_integerGroupIndex; }
        }

        [DescriptionAttribute("タブインデックスの値。")]
        [CategoryAttribute("検索設定")]
        public Int32 TabIndex
        {
            set { m_integerTabIndex = value; }
            get { return m_integerTabIndex; }
        }

        [CategoryAttribute("検索設定")]
        [DescriptionAttribute("接合子の設定")]
        public enumANDOR ANDOR
        {
            set { m_enumANDOR = value; }
            get { return m_enumANDOR; }
        }

        [DescriptionAttribute("チェック時の値の種別")]
        [CategoryAttribute("検索設定")]
        public enumCheckedValue CheckedValue
        {
            set { m_enumCheckedValue = value; }
            get { return m_enumCheckedValue; }
        }

        [DescriptionAttribute("チェック時の値")]
        [CategoryAttribute("検索設定")]
        public string Value
        {
            set { m_stringValue = value; }
            get { return m_stringValue; }
        }

        [CategoryAttribute("検索設定")]
        [DescriptionAttribute("入力された文字列に対する検索方法を指定します。")]
        public enumSelectType SelectType
        {
            // Coerces the type when the checked value is NULL, because GetSQLText only builds IS
            // NULL forms for Equal and NotEqual. For example, with CheckedValue NULL, setting
            // LikeBoth stores Equal. Set CheckedValue before SelectType, since the check reads the
            // current m_enumCheckedValue. LoadFromXMLNode writes the field directly and skips this
            // coercion.
            set
            {
                switch (m_enumCheckedValue)
                {
                    case enumCheckedValue.NULL:
                        if ((value == enumSelectType.Equal) || (value == enumSelectType.NotEqual))
                        {
                            m_enumSelectType = value;
                        }
                        else
                        {
                            m_enumSelectType = enumSelectType.Equal;
                        }
                        break;
                    default:
                        m_enumSelectType = value;
                        break;
                }
            }
            get { return m_enumSelectType; }
        }
                
        [CategoryAttribute("配色設定")]
        [DescriptionAttribute("背景色")]
        public Color BackgroundColor
        {
            set { m_colorBackGround = value; }
            get { return m_colorBackGround; }
        }

        /// <summary>
        /// Grid cell size used by Paint to snap the region; only takes effect when UseGrid is true.
        /// </summary>
        [BrowsableAttribute(false)]
        public override Size GridSize
        {
            set { m_sizeGridSize = value; }
            get { return m_sizeGridSize; }
        }

        [BrowsableAttribute(false)]
        public override bool UseGrid
        {
            set { m_useGrid = value; }
            get { return m_useGrid; }
        }

        [BrowsableAttribute(false)]
        public Color BorderColor
        {
            set { m_colorBorder = value; }
            get { return m_colorBorder; }
        }

        [BrowsableAttribute(false)]
        public Int32 BorderWidth
        {
            set { m_integerBorderWidth = value; }
            get { return m_integerBorderWidth; }
        }

        [DescriptionAttribute("使用するフォント")]
        public Font Font
        {
            set { m_font = value; }
            get { return m_font; }
        }

        [CategoryAttribute("配色設定")]
        [DescriptionAttribute("文字の色")]
        public Color ForegroundColor
        {
            set { m_colorForeGround = value; }
            get { return m_colorForeGround; }
        }

        [DescriptionAttribute("サンプルとして表示される文字列")]
        public string Text
        {
            set { m_stringSampleText = value; }
            get { return m_stringSampleText; }
        }

        [BrowsableAttribute(false)]
        public TextAlignmentType TextAlignment
        {
            set { m_enumTextAlignment = value; }
            get { return m_enumTextAlignment; }
        }

        [BrowsableAttribute(false)]
        public TextVerticalAlignmentType TextVerticalAlignment
        {
            set { m_enumTextVerticalAlignment = value; }
            get { return m_enumTextVerticalAlignment; }
        }

        [CategoryAttribute("検索設定")]
        [DescriptionAttribute("検索する列名")]
        public override string ColumnName
        {
            set { m_stringColumnName = value; }
            get { return m_stringColumnName; }
        }
        #endregion
        #region 列挙型
        public enum enumCheckedValue
        {
            NULL,
            NumValue,
            StringValue
        }

        public enum enumSelectType
        {
            Equal,
            NotEqual,
            LessThanSign,
            GreaterThanSign,
            LessThanEqualSign,
            GreaterThanEqualSign,
            LikeLeft,
            LikeRight,
            LikeBoth
        }
        #endregion
        #region 外部公開メソッド
        /// <summary>
        /// Returns the enum member name; LoadFromXMLNode reads the names "AND" and "OR" back from
        /// the ANDOR attribute.
        /// </summary>
        public override string GetANDOR()
        {
            return m_enumANDOR.ToString();
        }

        /// <summary>
        /// Builds one SQL condition from the column name, the select type and the checked-value
        /// kind. Examples: column AGE, NumValue "20", GreaterThanSign gives "AGE &gt; 20"; column
        /// NAME, StringValue "O'Neil", Equal gives "NAME = 'O''Neil'"; NULL with NotEqual gives
        /// "NOT NAME IS NULL". A select type that matches no case leaves the result as an empty
        /// string.
        /// </summary>
        public override string GetSQLText()
        {
            string l_stringSQLText = "";
            switch (m_enumSelectType)
            {
                case enumSelectType.Equal:
                    switch (m_enumCheckedValue)
                    {
                        case enumCheckedValue.NULL:
                            l_stringSQLText = m_stringColumnName + " IS NULL";
                            break;
                        default:
                            l_stringSQLText = m_stringColumnName + " = " + GetValue();
                            break;
                    }
                    break;
                case enumSelectType.NotEqual:
                    switch (m_enumCheckedValue)
                    {
                        case enumCheckedValue.NULL:
                            // NULL cannot be compared with "=", so inequality to NULL is written
                            // as a negated IS NULL test.
                            l_stringSQLText = "NOT " + m_stringColumnName + " IS NULL";
                            break;
                        default:
                            l_stringSQLText = "NOT " + m_stringColumnName + " = " + GetValue();
                            break;
                    }
                    break;
                case enumSelectType.LessThanSign:
                    l_stringSQLText = m_stringColumnName + " < " + GetValue();
                    break;
                case enumSelectType.LessThanEqualSign:
                    l_stringSQLText = m_stringColumnName + " <= " + GetValue();
                    break;
                case enumSelectType.GreaterThanSign:
                    l_stringSQLText = m_stringColumnName + " > " + GetValue();
                    break;
                case enumSelectType.GreaterThanEqualSign:
                    l_stringSQLText = m_stringColumnName + " >= " + GetValue();
                    break;
                // The LIKE cases call the overload that takes the select type, because only that
                // overload adds the % wildcards and always quotes the value.
                case CheckBoxField.enumSelectType.LikeLeft:
                    l_stringSQLText = m_stringColumnName + " LIKE " + GetValue(m_enumSelectType);
                    break;
                case CheckBoxField.enumSelectType.LikeRight:
                    l_stringSQLText = m_stringColumnName + " LIKE " + GetValue(m_enumSelectType);
                    break;
                case CheckBoxField.enumSelectType.LikeBoth:
                    l_stringSQLText = m_stringColumnName + " LIKE " + GetValue(m_enumSelectType);
                    break;
            }
            return l_stringSQLText;
        }

        /// <summary>
        /// Writes one CheckBoxField element whose attributes hold the geometry, alignment and
        /// search settings, followed by text, font, foregroundColor, backgroundColor and border
        /// child elements. The element and attribute names must match the ones LoadFromXMLNode
        /// looks for.
        /// </summary>
        public override void AddXMLToWriter(ref XmlTextWriter CurrentWriter)
        {
            CurrentWriter.WriteStartElement("CheckBoxField");
            CurrentWriter.WriteAttributeString("x", X.ToString());
            CurrentWriter.WriteAttributeString("y", Y.ToString());
            CurrentWriter.WriteAttributeString("width", Width.ToString());
            CurrentWriter.WriteAttributeString("height", Height.ToString());
            CurrentWriter.WriteAttributeString("horAlignment", horizontalAlignment.ToString());
            CurrentWriter.WriteAttributeString("verAlignment", verticalAlignment.ToString());
            CurrentWriter.WriteAttributeString("Selectable", m_isSelectable.ToString());
            CurrentWriter.WriteAttributeString("SelectType", m_enumSelectType.ToString());
            CurrentWriter.WriteAttributeString("CheckedValue", m_enumCheckedValue.ToString());
            // ToString is called on Value and ColumnName, so both must be non-null before saving;
            // m_font must be non-null as well, for the font element below.
            CurrentWriter.WriteAttributeString("Value", m_stringValue.ToString());
            CurrentWriter.WriteAttributeString("ColumnName", m_stringColumnName.ToString());
            CurrentWriter.WriteAttributeString("ANDOR", m_enumANDOR.ToString());
            CurrentWriter.WriteAttributeString("TabIndex", m_integerTabIndex.ToString());
            CurrentWriter.WriteAttributeString("GroupIndex", m_integerGroupIndex.ToString());
            // The caption is written as element content, so an empty caption produces an empty
            // text element.
            CurrentWriter.WriteStartElement("text");
            CurrentWriter.WriteAttributeString("horAlignment", m_enumTextAlignment.ToString());
            CurrentWriter.WriteAttributeString("verAlignment", m_enumTextVerticalAlignment.ToString());
            CurrentWriter.WriteString(m_stringSampleText);
            CurrentWriter.WriteEndElement();

            CurrentWriter.WriteStartElement("font");
            CurrentWriter.WriteAttributeString("family", m_font.FontFamily.Name);
            CurrentWriter.WriteAttributeString("size", m_font.Size.ToString());
            CurrentWriter.WriteAttributeString("style", m_font.Style.ToString());
            CurrentWriter.WriteEndElement();

            CurrentWriter.WriteStartElement("foregroundColor");
            // Color.Name gives the known color name, or the ARGB value in hex for a color that has
            // no name.
            CurrentWriter.WriteAttributeString("color", m_colorForeGround.Name);
            CurrentWriter.WriteEndElement();

            CurrentWriter.WriteStartElement("backgroundColor");
            CurrentWriter.WriteAttributeString("color", m_colorBackGround.Name);
            CurrentWriter.WriteEndElement();

            CurrentWriter.WriteStartElement("border");
            CurrentWriter.WriteAttributeString("width", m_integerBorderWidth.ToString());
            CurrentWriter.WriteAttributeString("color", m_colorBorder.Name);
            CurrentWriter.WriteEndElement();

            // Closes the outer CheckBoxField element opened at the start; every inner element has
            // already been closed.
            CurrentWriter.WriteEndElement();
        }

        /// <summary>
        /// Restores the field from an element written by AddXMLToWriter. The four geometry
        /// attributes are required; every other attribute is optional and leaves the current value
        /// untouched when it is missing or holds an unknown name. Child elements are matched by
        /// name, and children with other names are ignored.
        /// </summary>
        public override void LoadFromXMLNode(XmlNode CurrentNode)
        {
            // Geometry is assigned before the alignment attributes are read, so these setters act
            // under the alignment the instance already has. The alignment setters that follow then
            // reposition the region against the page.
            X = Convert.ToInt32(CurrentNode.Attributes["x"].Value);
            Y = Convert.ToInt32(CurrentNode.Attributes["y"].Value);
            Width = Convert.ToInt32(CurrentNode.Attributes["width"].Value);
            Height = Convert.ToInt32(CurrentNode.Attributes["height"].Value);
            if (CurrentNode.Attributes["horAlignment"] != null)
                horizontalAlignment = ICustomPaint.ResolveHorizontalAlignment(CurrentNode.Attributes["horAlignment"].Value);
            if (CurrentNode.Attributes["verAlignment"] != null)
                verticalAlignment = ICustomPaint.ResolveVerticalAlignment(CurrentNode.Attributes["verAlignment"].Value);
            if (CurrentNode.Attributes["Selectable"] != null)
                m_isSelectable = Convert.ToBoolean(CurrentNode.Attributes["Selectable"].Value);
            // Unrecognised SelectType strings match no case and keep the previous value.
            if (CurrentNode.Attributes["SelectType"] != null)
            {
                switch (CurrentNode.Attributes["SelectType"].Value.ToString())
                {
                    case "Equal": m_enumSelectType = enumSelectType.Equal; break;
                    case "NotEqual": m_enumSelectType = enumSelectType.NotEqual; break;
                    case "LessThanSign": m_enumSelectType = enumSelectType.LessThanSign; break;
                    case "LessThanEqualSign": m_enumSelectType = enumSelectType.LessThanEqualSign; break;
                    case "GreaterThanSign": m_enumSelectType = enumSelectType.GreaterThanSign; break;
                    case "GreaterThanEqualSign": m_enumSelectType = enumSelectType.GreaterThanEqualSign; break;
                    case "LikeLeft": m_enumSelectType = enumSelectType.LikeLeft; break;
                    case "LikeRight": m_enumSelectType = enumSelectType.LikeRight; break;
                    case "LikeBoth": m_enumSelectType = enumSelectType.LikeBoth; break;
                }
            }
            if (CurrentNode.Attributes["CheckedValue"] != null)
            {
                switch (CurrentNode.Attributes["CheckedValue"].Value.ToString())
                {
                    case "NULL": m_enumCheckedValue = enumCheckedValue.NULL; break;
                    case "NumValue": m_enumCheckedValue = enumCheckedValue.NumValue; break;
                    case "StringValue": m_enumCheckedValue = enumCheckedValue.StringValue; break;
                }
            }
            if (CurrentNode.Attributes["Value"] != null)
                m_stringValue = CurrentNode.Attributes["Value"].Value.ToString();
            if (CurrentNode.Attributes["ColumnName"] != null)
                m_stringColumnName = CurrentNode.Attributes["ColumnName"].Value.ToString();
            if (CurrentNode.Attributes["ANDOR"] != null)
            {
                switch (CurrentNode.Attributes["ANDOR"].Value.ToString())
                {
                    case "AND": m_enumANDOR = enumANDOR.AND; break;
                    case "OR": m_enumANDOR = enumANDOR.OR; break;
                }
            }
            // int.Parse throws on a non-numeric value, so a malformed TabIndex or GroupIndex stops
            // the load here.
            if (CurrentNode.Attributes["TabIndex"] != null)
                m_integerTabIndex = int.Parse(CurrentNode.Attributes["TabIndex"].Value.ToString());
            if (CurrentNode.Attributes["GroupIndex"] != null)
                m_integerGroupIndex = int.Parse(CurrentNode.Attributes["GroupIndex"].Value.ToString());
            
            // Child order does not matter; each child sets its own fields, and a repeated child
            // overwrites the earlier one.
            XmlNodeList l_xmlNodeList = CurrentNode.ChildNodes;
            for (Int32 i = 0; l_xmlNodeList.Count > i; i++)
            {
                switch (l_xmlNodeList[i].Name)
                {
                    case "text":
                        m_stringSampleText = l_xmlNodeList[i].InnerText;
                        // A missing horAlignment attribute is treated as "Left", and any name not
                        // listed below also ends up as Left.
                        string horAl = l_xmlNodeList[i].Attributes["horAlignment"] == null ? "Left" : l_xmlNodeList[i].Attributes["horAlignment"].Value;
                        switch (horAl)
                        {
                            case "Center": m_enumTextAlignment = TextAlignmentType.Center; break;
                            case "Right": m_enumTextAlignment = TextAlignmentType.Right; break;
                            case "Justified": m_enumTextAlignment = TextAlignmentType.Justified; break;
                            default: m_enumTextAlignment = TextAlignmentType.Left; break;
                        }
                        // Only Middle and Bottom are mapped; a Top value or a missing attribute
                        // leaves the current vertical alignment as it was.
                        if (l_xmlNodeList[i].Attributes["verAlignment"] != null)
                            switch (l_xmlNodeList[i].Attributes["verAlignment"].Value)
                            {
                                case "Middle": m_enumTextVerticalAlignment = TextVerticalAlignmentType.Middle; break;
                                case "Bottom": m_enumTextVerticalAlignment = TextVerticalAlignmentType.Bottom; break;
                            }
                        break;
                    case "font":
                        m_font = Helpers.ResolveFont(l_xmlNodeList[i]);
                        break;
                    case "foregroundColor":
                        // A missing color attribute or a value that cannot be resolved is
                        // swallowed, and the previous foreground color stays.
                        try
                        {
                            m_colorForeGround = Helpers.ResolveColor(l_xmlNodeList[i].Attributes["color"].Value);
                        }
                        catch (System.Exception)
                        {
                        }
                        break;
                    case "backgroundColor":
                        try
                        {
                            m_colorBackGround = Helpers.ResolveColor(l_xmlNodeList[i].Attributes["color"].Value);
                        }
                        catch (System.Exception)
                        {
                        }
                        break;
                    case "border":
                        // The color is resolved first, so if it fails the width is not read either
                        // and both keep their previous values; a missing width attribute gives 0,
                        // which hides the check box in Paint.
                        try
                        {
                            m_colorBorder = Helpers.ResolveColor(l_xmlNodeList[i].Attributes["color"].Value);
                            m_integerBorderWidth = l_xmlNodeList[i].Attributes["width"] == null ? 0 : Convert.ToInt32(l_xmlNodeList[i].Attributes["width"].Value);
                        }
                        catch (System.Exception)
                        {
                        }
                        break;
                }
            }
        }

        /// <summary>
        /// Setting the alignment moves the region horizontally inside the page margins of the
        /// document field; None leaves X where it is.
        /// </summary>
        [BrowsableAttribute(false)]
        public override ICustomPaint.HorizontalAlignmentTypes HorizontalAlignment
        {
            get
            {
                return horizontalAlignment;
            }
            set
            {
                horizontalAlignment = value;
                switch (horizontalAlignment)
                {
                    // Example: page width 850 with left and right margins of 100 gives (850 - 100
                    // + 100) / 2 = 425, and a field 200 wide gets X = 325.
                    case ICustomPaint.HorizontalAlignmentTypes.Center:
                        m_rectangleRegion.X = (document.DefaultPageSettings.Bounds.Width - document.Margins.Right + document.Margins.Left) / 2 - Width / 2;
                        break;
                    case ICustomPaint.HorizontalAlignmentTypes.Right:
                        // Places the right edge on the right margin: with a page right edge at
                        // 850, right margin 100 and width 200, X is 550.
                        m_rectangleRegion.X = document.DefaultPageSettings.Bounds.Right - document.Margins.Right - Width;
                        break;
                    case ICustomPaint.HorizontalAlignmentTypes.Left:
                        m_rectangleRegion.X = document.Margins.Left;
                        break;
                }
            }
        }

        /// <summary>
        /// Changing the height keeps the anchored side fixed. Bottom moves Y up by the growth: Y
        /// 100, height 40 set to 60 gives Y 80, so the bottom stays at 140. Middle moves Y by half
        /// the difference: the same change gives Y 90, and the center stays at 120.
        /// </summary>
        [DescriptionAttribute("オブジェクトの高さ")]
        public override Int32 Height
        {
            get
            {
                return m_rectangleRegion.Height;
            }
            set
            {
                switch (VerticalAlignment)
                {
                    case ICustomPaint.VerticalAlignmentTypes.Top:
                    case ICustomPaint.VerticalAlignmentTypes.None:
                        m_rectangleRegion.Height = value;
                        break;
                    case ICustomPaint.VerticalAlignmentTypes.Bottom:
                        m_rectangleRegion.Y -= (value - m_rectangleRegion.Height);
                        m_rectangleRegion.Height = value;
                        break;
                    case ICustomPaint.VerticalAlignmentTypes.Middle:
                        m_rectangleRegion.Y -= value / 2 - m_rectangleRegion.Height / 2;
                        m_rectangleRegion.Height = value;
                        break;
                }
            }
        }

        [DescriptionAttribute("デザイナ上で選択可能かどうか")]
        public override Boolean Selectable
        {
            get
            {
                return m_isSelectable;
            }
            set
            {
                m_isSelectable = value;
            }
        }

        /// <summary>
        /// Setting the alignment moves the region vertically inside the page margins; None leaves Y
        /// where it is.
        /// </summary>
        [BrowsableAttribute(false)]
        public override ICustomPaint.VerticalAlignmentTypes VerticalAlignment
        {
            get
            {
                return verticalAlignment;
            }
            set
            {
                verticalAlignment = value;
                switch (verticalAlignment)
                {
                    case ICustomPaint.VerticalAlignmentTypes.Middle:
                        // Example: page height 1100 with top and bottom margins of 100 gives (1100
                        // - 100 + 100) / 2 = 550, and a field 40 high gets Y = 530.
                        m_rectangleRegion.Y = (document.DefaultPageSettings.Bounds.Height - document.Margins.Bottom + document.Margins.Top) / 2 - Height / 2;
                        break;
                    case ICustomPaint.VerticalAlignmentTypes.Bottom:
                        m_rectangleRegion.Y = document.DefaultPageSettings.Bounds.Bottom - document.Margins.Bottom - Height;
                        break;
                    case ICustomPaint.VerticalAlignmentTypes.Top:
                        m_rectangleRegion.Y = document.Margins.Top;
                        break;
                }
            }
        }

        /// <summary>
        /// Changing the width keeps the anchored side fixed. Right: X 100, width 50 set to 80 moves
        /// X to 70, so the right edge stays at 150. Center: the same change moves X by 80/2 - 50/2
        /// = 15 to 85, and the center stays at 125.
        /// </summary>
        [DescriptionAttribute("オブジェクトの幅")]
        public override Int32 Width
        {
            get
            {
                return m_rectangleRegion.Width;
            }
            set
            {
                switch (HorizontalAlignment)
                {
                    case ICustomPaint.HorizontalAlignmentTypes.Left:
                    case ICustomPaint.HorizontalAlignmentTypes.None:
                        m_rectangleRegion.Width = value;
                        break;
                    case ICustomPaint.HorizontalAlignmentTypes.Right:
                        m_rectangleRegion.X -= (value - m_rectangleRegion.Width);
                        m_rectangleRegion.Width = value;
                        break;
                    case ICustomPaint.HorizontalAlignmentTypes.Center:
                        m_rectangleRegion.X -= value / 2 - m_rectangleRegion.Width / 2;
                        m_rectangleRegion.Width = value;
                        break;
                }
            }
        }

        /// <summary>
        /// Under None, X is moved as given. Under Right and Center the width is adjusted instead,
        /// so the right edge or the center keeps its place.
        /// </summary>
        [DescriptionAttribute("オブジェクトの開始位置")]
        public override Int32 X
        {
            get
            {
                return m_rectangleRegion.X;
            }
            set
            {
                switch (HorizontalAlignment)
                {
                    case ICustomPaint.HorizontalAlignmentTypes.None:
                        m_rectangleRegion.X = value;
                        break;
                    // Keeps the right edge: X 100, width 50 set to X 90 gives width 60, so the
                    // right edge stays at 150.
                    case ICustomPaint.HorizontalAlignmentTypes.Right:
                        m_rectangleRegion.Width = m_rectangleRegion.Width + m_rectangleRegion.X - value;
                        m_rectangleRegion.X = value;
                        break;
                    // Keeps the center by growing the width twice the shift: X 100, width 50 set
                    // to X 90 gives width 70, so the center stays at 125.
                    case ICustomPaint.HorizontalAlignmentTypes.Center:
                        m_rectangleRegion.Width = m_rectangleRegion.Width + 2 * (m_rectangleRegion.X - value);
                        m_rectangleRegion.X = value;
                        break;
                }
            }
        }

        /// <summary>
        /// Mirrors the X setter on the vertical axis: None moves Y, while Bottom and Middle change
        /// the height so the bottom edge or the center stays put.
        /// </summary>
        [DescriptionAttribute("オブジェクトの開始位置")]
        public override Int32 Y
        {
            get
            {
                return m_rectangleRegion.Y;
            }
            set
            {
                switch (VerticalAlignment)
                {
                    case ICustomPaint.VerticalAlignmentTypes.None:
                        m_rectangleRegion.Y = value;
                        break;
                    case ICustomPaint.VerticalAlignmentTypes.Bottom:
                        m_rectangleRegion.Height = m_rectangleRegion.Height + m_rectangleRegion.Y - value;
                        m_rectangleRegion.Y = value;
                        break;
                    case ICustomPaint.VerticalAlignmentTypes.Middle:
                        m_rectangleRegion.Height = m_rectangleRegion.Height + 2 * (m_rectangleRegion.Y - value);
                        m_rectangleRegion.Y = value;
                        break;
                }
            }
        }
        #endregion

        #region Private制御メソッド
        /// <summary>
        /// Builds the quoted LIKE operand, escaping single quotes by doubling them and treating a
        /// null value as empty. For "abc": LikeLeft gives '%abc', LikeRight gives 'abc%', and
        /// LikeBoth gives '%abc%'. NumValue is quoted here as well, since a LIKE pattern is text. A
        /// select type that is not a LIKE variant returns an empty string.
        /// </summary>
        protected string GetValue(enumSelectType selectType)
        {
            string l_stringSQLValue = "";
            string l_stringEscapedValue = (m_stringValue ?? "").Replace("'", "''");
            switch (m_enumCheckedValue)
            {
                case enumCheckedValue.NULL:
                    l_stringSQLValue = "NULL";
                    break;
                case enumCheckedValue.NumValue:
                    switch (selectType)
                    {
                        case enumSelectType.LikeLeft:
                            l_stringSQLValue = "'%" + l_stringEscapedValue + "'";
                            break;
                        case enumSelectType.LikeRight:
                            l_stringSQLValue = "'" + l_stringEscapedValue + "%'";
                            break;
                        case enumSelectType.LikeBoth:
                            l_stringSQLValue = "'%" + l_stringEscapedValue + "%'";
                            break;
                    }
                    break;
                case enumCheckedValue.StringValue:
                    switch (selectType)
                    {
                        case enumSelectType.LikeLeft:
                            l_stringSQLValue = "'%" + l_stringEscapedValue + "'";
                            break;
                        case enumSelectType.LikeRight:
                            l_stringSQLValue = "'" + l_stringEscapedValue + "%'";
                            break;
                        case enumSelectType.LikeBoth:
                            l_stringSQLValue = "'%" + l_stringEscapedValue + "%'";
                            break;
                    }
                    break;
            }
            return l_stringSQLValue;
        }

        /// <summary>
        /// Returns the operand for comparison operators. NULL gives the keyword NULL, NumValue
        /// inserts the value text as is without quotes, and StringValue wraps the value in single
        /// quotes after doubling any quotes inside it.
        /// </summary>
        protected string GetValue()
        {
            string l_stringSQLValue = "";
            switch (m_enumCheckedValue)
            {
                case enumCheckedValue.NULL:
                    l_stringSQLValue = "NULL";
                    break;
                case enumCheckedValue.NumValue:
                    l_stringSQLValue = m_stringValue;
                    break;
                case enumCheckedValue.StringValue:
                    l_stringSQLValue = "'" + (m_stringValue ?? "").Replace("'", "''") + "'";
                    break;
            }
            return l_stringSQLValue;
        }

        /// <summary>
        /// Draws one wrapped line at yPos, choosing X from the text alignment. isLast is passed on
        /// only to drawJustified.
        /// </summary>
        private void drawSimpleString(Graphics g, string txt, Int32 yPos, bool isLast)
        {
            Int32 xPos = 0;

            SizeF stringSize = g.MeasureString(txt, m_font);
            switch (TextAlignment)
            {
                // Centers the measured text in the region: a region at X 100, width 200 and text
                // 60 wide gives xPos 100 + 100 - 30 = 170.
                case TextAlignmentType.Center:
                    xPos = m_rectangleRegion.X + m_rectangleRegion.Width / 2 - (Int32)stringSize.Width / 2;
                    g.DrawString(txt, m_font, new SolidBrush(m_colorForeGround), new Point(xPos, yPos));
                    break;
                case TextAlignmentType.Right:
                    xPos = m_rectangleRegion.Right - m_integerInnerPadding - (Int32)stringSize.Width;
                    g.DrawString(txt, m_font, new SolidBrush(m_colorForeGround), new Point(xPos, yPos));
                    break;
                case TextAlignmentType.Justified:
                    // A line starting with a tab is trimmed on both sides and flagged as a
                    // paragraph start. Other lines lose only the trailing spaces that drawText
                    // leaves at a word break.
                    if (txt.StartsWith("\t"))
                    {
                        drawJustified(g, txt.Trim(), yPos, isLast, true);
                    }
                    else
                    {
                        drawJustified(g, txt.TrimEnd(' '), yPos, isLast, false);
                    }
                    break;
                default:
                    // Left and any unlisted alignment start after the padding plus 18 pixels,
                    // which leaves room for the 15-pixel check box that Paint draws at the
                    // region's left edge.
                    xPos = m_rectangleRegion.X + m_integerInnerPadding + 18;
                    g.DrawString(txt, m_font, new SolidBrush(m_colorForeGround), new Point(xPos, yPos));
                    break;
            }
        }

        /// <summary>
        /// Word-wraps the caption into m_arraylistLines by measuring it one character at a time,
        /// then hands the lines to startPainting. Wrapping stops once the next line would pass the
        /// bottom padding, so text beyond that point is dropped.
        /// </summary>
        private void drawText(Graphics g)
        {
            if (m_stringSampleText.Length == 0)
                return;
            m_arraylistLines.Clear();
            string l_stringWorkingString = "";
            // Index of the last space in the current line, or -1 when there is none; it decides
            // whether a line breaks at a word boundary or mid-word.
            Int32 l_integerLastSpace = -1;
            Int32 l_integerStringPosition = -1;
            Int32 yPos = m_rectangleRegion.Top + m_integerInnerPadding;
            SizeF stringSize = g.MeasureString(l_stringWorkingString, m_font);
            // stringSize holds the measured size of the last working string, so the height check
            // uses the current line's height. The ++ advances the position before each character
            // is read.
            while ((yPos + stringSize.Height <= m_rectangleRegion.Bottom - m_integerInnerPadding) && (m_stringSampleText.Length > ++l_integerStringPosition))
            {
                string thisChar = m_stringSampleText.Substring(l_integerStringPosition, 1);
                l_stringWorkingString += thisChar;
                stringSize = g.MeasureString(l_stringWorkingString, m_font);
                // The line no longer fits inside the padded width, so it is cut back and stored,
                // and the next line starts from the following character.
                if (stringSize.Width > (m_rectangleRegion.Width - 2 * m_integerInnerPadding))
                {
                    // With no space on the line, the last character is dropped and the position
                    // backs up one, so that character starts the next line.
                    if (l_integerLastSpace == -1)
                    {
                        l_stringWorkingString = l_stringWorkingString.Substring(0, l_stringWorkingString.Length - 1);
                        l_integerStringPosition--;
                    }
                    else
                    {
                        // Keeps the text up to and including the last space, then resets the
                        // position there. Example: "ab cd" overflowing at "d" (position 4, space
                        // at 2) keeps "ab " and continues from "c". The trailing space is why
                        // drawSimpleString trims line ends.
                        l_stringWorkingString = l_stringWorkingString.Substring(0, l_stringWorkingString.Length - (l_integerStringPosition - l_integerLastSpace));
                        l_integerStringPosition = l_integerLastSpace;
                    }
                    m_arraylistLines.Add(l_stringWorkingString);
                    yPos += (Int32)stringSize.Height + mLineSpacing;
                    l_stringWorkingString = "";
                    l_integerLastSpace = -1;
                }
                else if (l_integerStringPosition == m_stringSampleText.Length - 1)
                {
                    // The final character fitted, so the remaining partial line is stored.
                    m_arraylistLines.Add(l_stringWorkingString);
                }
                else if (thisChar.Equals(" "))
                {
                    // Only remembered after the fit check, so a space that causes overflow is
                    // handled as a mid-word break.
                    l_integerLastSpace = l_integerStringPosition;
                }
            }
            startPainting(g);
        }

        /// <summary>
        /// Positions the whole block of wrapped lines vertically, then draws each line in turn.
        /// </summary>
        private void startPainting(Graphics g)
        {
            // The height of one line is measured from a fixed sample string, so every line
            // advances by the same step regardless of its own content.
            Int32 heightOfLine = (Int32)g.MeasureString("This is dummy text", m_font).Height;
            Int32 yPos = 0;
            switch (m_enumTextVerticalAlignment)
            {
                case TextVerticalAlignmentType.Bottom:
                    // Block height is lines × line height + (lines - 1) × spacing: 3 lines of 12
                    // with spacing 2 give 40, so drawing starts 40 pixels above the padded bottom.
                    yPos = m_rectangleRegion.Bottom - m_integerInnerPadding - (m_arraylistLines.Count * heightOfLine) - (m_arraylistLines.Count - 1) * mLineSpacing;
                    break;
                case TextVerticalAlignmentType.Middle:
                    // Centers that same block height on the region's middle, for example starting
                    // 20 pixels above it for a 40-pixel block.
                    yPos = m_rectangleRegion.Top + m_rectangleRegion.Height / 2 - ((m_arraylistLines.Count * heightOfLine) + (m_arraylistLines.Count - 1) * mLineSpacing) / 2;
                    break;
                default:
                    yPos = m_rectangleRegion.Top + m_integerInnerPadding;
                    break;
            }

            // The last line is flagged, so that justified drawing can tell the closing line of the
            // caption apart from the others.
            for (Int32 l_integerLoopCounter = 0; m_arraylistLines.Count > l_integerLoopCounter; l_integerLoopCounter++)
            {
                drawSimpleString(g, m_arraylistLines[l_integerLoopCounter].ToString(), yPos, l_integerLoopCounter == m_arraylistLines.Count - 1);
                yPos += heightOfLine + mLineSpacing;
            }
        }        
        #endregion
        #region 外部公開メソッド
        /// <summary>
        /// Copies settings through the public setters, so the property logic runs on the new
        /// instance. The document and Font references are shared, not duplicated. CheckedValue is
        /// assigned before SelectType so the NULL coercion sees the copied kind.
        /// </summary>
        public override object Clone()
        {
            CheckBoxField l_customPaintClone = new CheckBoxField();
            l_customPaintClone.document = document;
            l_customPaintClone.Text = Text;
            l_customPaintClone.X = X;
            l_customPaintClone.Y = Y;
            l_customPaintClone.Width = Width;
            l_customPaintClone.Height = Height;
            l_customPaintClone.BorderWidth = BorderWidth;
            l_customPaintClone.BorderColor = BorderColor;
            l_customPaintClone.BackgroundColor = BackgroundColor;
            l_customPaintClone.Font = Font;
            l_customPaintClone.TextAlignment = TextAlignment;
            l_customPaintClone.TextVerticalAlignment = TextVerticalAlignment;
            l_customPaintClone.ForegroundColor = ForegroundColor;
            l_customPaintClone.CheckedValue = CheckedValue;
            l_customPaintClone.SelectType = SelectType;
            l_customPaintClone.ColumnName = ColumnName;
            l_customPaintClone.ANDOR = ANDOR;
            l_customPaintClone.GridSize = GridSize;
            l_customPaintClone.UseGrid = UseGrid;
            l_customPaintClone.Value = Value;
            return l_customPaintClone;
        }

        /// <summary>
        /// Rectangle is a struct, so callers receive a copy and cannot move the field through it.
        /// </summary>
        public override Rectangle GetRegion()
        {
            return m_rectangleRegion;
        }

        /// <summary>
        /// Paints the field in layers: background, check box, wrapped caption, then two 15×15
        /// badges in the top-right corner. The dark blue badge at the far right shows the tab
        /// index, and the dark green one to its left shows the group index.
        /// </summary>
        public override void Paint(Graphics g)
        {
            // Snapping rounds Y, Width and X down to multiples of the grid cell, and it changes
            // the stored region itself. Example: X 37 on a 10-pixel grid becomes 30. Height is not
            // snapped.
            if (m_useGrid)
            {
                m_rectangleRegion.Y -= m_rectangleRegion.Y % GridSize.Height;
                m_rectangleRegion.Width -= m_rectangleRegion.Width % GridSize.Width;
                m_rectangleRegion.X -= m_rectangleRegion.X % GridSize.Width;
            }
            // A transparent background skips the fill, so whatever is beneath shows through.
            if (m_colorBackGround != Color.Transparent)
            {
                g.FillRectangle(new SolidBrush(m_colorBackGround), m_rectangleRegion);
            }
            if (m_integerBorderWidth > 0)
            {
                // Centers a 15×15 box on the left edge: a region at Y 100 and height 30 puts the
                // box at Y 108, spanning 108 to 123.
                Rectangle l_rectangleChekboxRegion = new Rectangle(m_rectangleRegion.X, m_rectangleRegion.Y + m_rectangleRegion.Height / 2 - 7, 15, 15);
                ControlPaint.DrawCheckBox(g, l_rectangleChekboxRegion, ButtonState.Checked);
            }
            drawText(g);
            // The badges are drawn after the caption, so they cover any text that reaches the
            // top-right corner.
            g.FillRectangle(new SolidBrush(Color.DarkBlue), m_rectangleRegion.X + m_rectangleRegion.Width - 15, m_rectangleRegion.Y, 15, 15);
            g.DrawString(m_integerTabIndex.ToString(), Font, new SolidBrush(Color.White), m_rectangleRegion.X + m_rectangleRegion.Width - 15, m_rectangleRegion.Y);
            
            g.FillRectangle(new SolidBrush(Color.DarkGreen), m_rectangleRegion.X + m_rectangleRegion.Width - 30, m_rectangleRegion.Y, 15, 15);
            g.DrawString(m_integerGroupIndex.ToString(), Font, new SolidBrush(Color.White), m_rectangleRegion.X + m_rectangleRegion.Width - 30, m_rectangleRegion.Y);
        }
        #endregion
    }
}
