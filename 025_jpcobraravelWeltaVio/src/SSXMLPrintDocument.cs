/*
 * Reads a report definition from a file whose text is passed through CryptFLSSKey with the
 * SSKEY.DAT key before XML parsing, writes it back in the same form, and prints its objects page
 * by page. setXML fills the paper, connection and editor fields from root attributes and builds
 * paint objects from the content element in list order, and SaveXML writes that same shape.
 * AddData sets the rows and OnBeginPrint rewinds the page counter. Each OnPrintPage call gives
 * every DBTextField its slice of rows and reports whether another page is needed. intPageIndex is
 * the state these print calls share.
 */
using System;
using System.Collections;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Windows.Forms;
using System.Xml;

namespace jp.co.braravel.WeltaVio
{
	/// <summary>
	/// 帳票定義（.TRD）を読み込み、データを流し込んで印刷する PrintDocument です。
	/// </summary>
	public class SSXMLPrintDocument : System.Drawing.Printing.PrintDocument
	{
		/// <summary>
		/// 用紙の向き
		/// </summary>
		public enum LayoutType
		{
			Portrait,
			Landscape
		}

		#region 内部メンバ変数
		private string mSettingName = "";
		/// <summary>
		/// Kept in portrait orientation even when Layout is Landscape; DesignPane and the preview
		/// in MainFrame swap width and height themselves.
		/// </summary>
		private float mPaperWidth;
		private float mPaperHeight;
		private LayoutType mLayout;
		private string mDBConnectName = "";
		private string mSQLName = "";
		private string mPassWord = "";
		private string mEditor = "";
		/// <summary>
		/// Paint order is list order, so later objects draw over earlier ones, and DesignPane's hit
		/// test searches from the end; every entry is treated as an ICustomPaint.
		/// </summary>
		private ArrayList mObjects = new ArrayList();
		/// <summary>
		/// Null until AddData; while null, DBTextField rows are not refreshed and printing never
		/// asks for a second page.
		/// </summary>
		private DataTable mData;
		/// <summary>
		/// Zero-based index of the page the next PrintPage call draws; reset by AddData and
		/// BeginPrint.
		/// </summary>
		private int intPageIndex;
		/// <summary>
		/// true の場合、１ページ目だけを印刷します（埋め込みのプレビュー用）。
		/// </summary>
		public bool boolOnePage;
		#endregion

		#region プロパティ
		/// <summary>
		/// 設定名
		/// </summary>
		public string SettingName
		{
			get { return mSettingName; }
			set { mSettingName = value; }
		}
		/// <summary>
		/// 用紙の幅（縦向き、1/100インチ）
		/// </summary>
		public float PaperWidth
		{
			get { return mPaperWidth; }
			set { mPaperWidth = value; }
		}
		/// <summary>
		/// 用紙の高さ（縦向き、1/100インチ）
		/// </summary>
		public float PaperHeight
		{
			get { return mPaperHeight; }
			set { mPaperHeight = value; }
		}
		/// <summary>
		/// 用紙の向き
		/// </summary>
		public LayoutType Layout
		{
			get { return mLayout; }
			set { mLayout = value; }
		}
		/// <summary>
		/// 接続定義名（空の場合はデータを使わない）
		/// </summary>
		public string DBConnectName
		{
			get { return mDBConnectName; }
			set { mDBConnectName = value; }
		}
		/// <summary>
		/// 検索定義名
		/// </summary>
		public string SQLName
		{
			get { return mSQLName; }
			set { mSQLName = value; }
		}
		/// <summary>
		/// 編集時のパスワード（空の場合は確認しない）
		/// </summary>
		public string PassWord
		{
			get { return mPassWord; }
			set { mPassWord = value; }
		}
		/// <summary>
		/// 編集者
		/// </summary>
		public string Editor
		{
			get { return mEditor; }
			set { mEditor = value; }
		}
		/// <summary>
		/// 帳票のオブジェクト（描画順）
		/// </summary>
		public ArrayList Objects
		{
			get { return mObjects; }
		}
		/// <summary>
		/// 余白
		/// </summary>
		public Margins Margins
		{
			get { return this.DefaultPageSettings.Margins; }
			set { this.DefaultPageSettings.Margins = value; }
		}
		#endregion

		#region 帳票定義の読み込み
		/// <summary>
		/// 帳票定義ファイル（SSKEY.DAT で暗号化された XML）を読み込みます。
		/// </summary>
		/// <param name="FileName">帳票定義ファイルのパス</param>
		public void setXML(string FileName)
		{
			XmlDocument xmlDoc = new XmlDocument();
			// With no resolver, DTDs or external entities referenced by the file are not fetched.
			xmlDoc.XmlResolver = null;
			// A missing key file, a failed decode or invalid XML all throw to the caller;
			// MainFrame.Open catches this and returns false.
			xmlDoc.LoadXml(OpenFile(File.ReadAllText(FileName)));
			XmlNode root = xmlDoc.DocumentElement;
			// Every root attribute is optional; a missing one keeps the field's current value.
			if (root.Attributes["SettingName"] != null)
				this.mSettingName = root.Attributes["SettingName"].Value;
			if (root.Attributes["PaperWidth"] != null)
				this.mPaperWidth = Convert.ToSingle(root.Attributes["PaperWidth"].Value);
			if (root.Attributes["PaperHeight"] != null)
				this.mPaperHeight = Convert.ToSingle(root.Attributes["PaperHeight"].Value);
			if (root.Attributes["layout"] != null)
				this.mLayout = root.Attributes["layout"].Value == "Landscape" ? LayoutType.Landscape : LayoutType.Portrait;
			if (root.Attributes["DBConnectName"] != null)
				this.mDBConnectName = root.Attributes["DBConnectName"].Value;
			if (root.Attributes["SQLName"] != null)
				this.mSQLName = root.Attributes["SQLName"].Value;
			if (root.Attributes["PassWord"] != null)
				this.mPassWord = root.Attributes["PassWord"].Value;
			if (root.Attributes["Editor"] != null)
				this.mEditor = root.Attributes["Editor"].Value;
			// Clearing first makes a second setXML replace the objects rather than append to them.
			this.mObjects.Clear();
			foreach (XmlNode node in root.ChildNodes)
			{
				switch (node.Name)
				{
					case "margins":
						// All four attributes must exist, because a missing one makes .Value
						// throw; the constructor order is left, right, top, bottom.
						this.Margins = new Margins(Convert.ToInt32(node.Attributes["left"].Value), Convert.ToInt32(node.Attributes["right"].Value),
							Convert.ToInt32(node.Attributes["top"].Value), Convert.ToInt32(node.Attributes["bottom"].Value));
						break;
					case "content":
						foreach (XmlNode objectNode in node.ChildNodes)
						{
							// Unknown element names yield null and are skipped.
							ICustomPaint paintObject = CreateObject(objectNode);
							if (paintObject != null)
							{
								// Insert comes before LoadFromXMLNode so the object's document
								// reference is already set while it reads its node.
								this.InsertObject(this.mObjects.Count, paintObject);
								paintObject.LoadFromXMLNode(objectNode);
							}
						}
						break;
				}
			}
		}
		/// <summary>
		/// オブジェクトを指定の位置に加えます。配置の計算にこの帳票を使います。
		/// </summary>
		public void InsertObject(int index, ICustomPaint paintObject)
		{
			// Objects exposes the raw list, so adding through Objects.Add would leave document
			// unset; MainFrame adds through this method.
			paintObject.document = this;
			this.mObjects.Insert(index, paintObject);
		}
		/// <summary>
		/// 帳票定義ファイルを SSKEY.DAT で暗号化して保存します（setXML が読む形式）。
		/// </summary>
		public void SaveXML(string FileName)
		{
			StringWriter stringWriter = new StringWriter();
			XmlTextWriter writer = new XmlTextWriter(stringWriter);
			writer.WriteStartElement("jp.co.braravel.WeltaVio");
			writer.WriteAttributeString("SettingName", this.mSettingName);
			writer.WriteAttributeString("PaperWidth", this.mPaperWidth.ToString());
			writer.WriteAttributeString("PaperHeight", this.mPaperHeight.ToString());
			writer.WriteAttributeString("layout", this.mLayout.ToString());
			writer.WriteAttributeString("DBConnectName", this.mDBConnectName);
			writer.WriteAttributeString("SQLName", this.mSQLName);
			writer.WriteAttributeString("PassWord", this.mPassWord);
			writer.WriteAttributeString("Editor", this.mEditor);
			writer.WriteStartElement("margins");
			writer.WriteAttributeString("left", this.Margins.Left.ToString());
			writer.WriteAttributeString("right", this.Margins.Right.ToString());
			writer.WriteAttributeString("top", this.Margins.Top.ToString());
			writer.WriteAttributeString("bottom", this.Margins.Bottom.ToString());
			writer.WriteEndElement();
			writer.WriteStartElement("content");
			foreach (ICustomPaint paintObject in this.mObjects)
			{
				paintObject.AddXMLToWriter(ref writer);
			}
			writer.WriteEndElement();
			writer.WriteEndElement();
			writer.Close();
			Directory.CreateDirectory(Path.GetDirectoryName(FileName));
			// KeyFilePath runs before WriteAllText, so a missing key throws before the file is
			// touched; the SkipChar mode must match the one in OpenFile.
			File.WriteAllText(FileName, new CryptFLSSKey().Encode(stringWriter.ToString(), this.KeyFilePath(), CryptFLSSKey.CryptFLType.SkipChar));
		}
		/// <summary>
		/// 要素名からオブジェクトを作ります。DB版は同じ要素名で DataSource 属性を持ちます。
		/// </summary>
		private static ICustomPaint CreateObject(XmlNode objectNode)
		{
			// Attributes is null for non-element nodes such as comments; the mere presence of
			// DataSource selects the DB class.
			bool isDB = objectNode.Attributes != null && objectNode.Attributes["DataSource"] != null;
			switch (objectNode.Name)
			{
				case "TextField": return isDB ? new DBTextField() : new TextField();
				case "Line": return isDB ? (ICustomPaint)new DBLine() : new Line();
				case "Rect": return isDB ? (ICustomPaint)new DBRect() : new Rect();
				case "PictureBox": return new PictureBox();
				default: return null;
			}
		}
		/// <summary>
		/// 暗号化されたファイルの内容を起動フォルダの SSKEY.DAT で復号します。
		/// </summary>
		private string OpenFile(string stringEncodeData)
		{
			return new CryptFLSSKey().Decode(stringEncodeData, this.KeyFilePath(), CryptFLSSKey.CryptFLType.SkipChar);
		}
		/// <summary>
		/// 起動フォルダの SSKEY.DAT のパス。無い場合は例外です。
		/// </summary>
		private string KeyFilePath()
		{
			string stringKeyPath = Path.Combine(Application.StartupPath, "SSKEY.DAT");
			if (!File.Exists(stringKeyPath))
			{
				throw new FileNotFoundException("キーファイルが見つかりません。", stringKeyPath);
			}
			return stringKeyPath;
		}
		#endregion

		#region データと印刷
		/// <summary>
		/// 帳票に流し込むデータを設定します。
		/// </summary>
		public void AddData(DataTable newTable)
		{
			this.mData = newTable;
			// New data restarts paging at the first page.
			this.intPageIndex = 0;
		}
		/// <summary>
		/// 印刷の開始時に、最初のページから印刷するよう戻します。
		/// </summary>
		public void SSXMLPrintDocument_BeginPrint()
		{
			// Runs at each print or preview render, so a repeated preview starts again from the
			// first rows.
			this.intPageIndex = 0;
		}
		/// <summary>
		/// １ページを描画します。DB の文字列はページ番号に応じた行を表示し、
		/// その他のオブジェクトは１ページ目と、RepeatOnMultiplePages のものは各ページに描きます。
		/// DB の罫線・矩形は明細の枠として各ページに描きます。
		/// </summary>
		/// <returns>次のページがあるかどうか</returns>
		public bool SSXMLPrintDocument_PrintPage(Graphics g)
		{
			bool boolMorePages = false;
			foreach (ICustomPaint paintObject in this.mObjects)
			{
				DBTextField field = paintObject as DBTextField;
				if (field != null && this.mData != null)
				{
					int intStart = this.intPageIndex * field.RowNumberOfPage;
					ArrayList rows = new ArrayList();
					// With 25 rows and 10 per page, page index 2 starts at row 20 and gets rows 20
					// to 24; RowNumberOfPage 0 gives an empty slice on every page.
					for (int a = Math.Max(intStart, 0); a < intStart + field.RowNumberOfPage && a < this.mData.Rows.Count; a++)
					{
						rows.Add(this.mData.Rows[a]);
					}
					field.PageRows = (DataRow[])rows.ToArray(typeof(DataRow));
					// Another page is needed while any field still has rows beyond this page: 25
					// rows at 10 per page gives true, true, then false once 30 >= 25, so three
					// pages in all.
					boolMorePages |= field.RowNumberOfPage > 0 && intStart + field.RowNumberOfPage < this.mData.Rows.Count;
				}
				// Plain objects appear on the first page only unless RepeatOnMultiplePages is set;
				// DB text, lines and rectangles draw on every page.
				if (this.intPageIndex == 0 || paintObject.RepeatOnMultiplePages || field != null || paintObject is DBLine || paintObject is DBRect)
				{
					paintObject.Paint(g, 100);
				}
			}
			this.intPageIndex++;
			// boolOnePage stops after the first page whatever the data.
			return boolMorePages && !this.boolOnePage;
		}
		protected override void OnBeginPrint(PrintEventArgs e)
		{
			base.OnBeginPrint(e);
			this.SSXMLPrintDocument_BeginPrint();
		}
		protected override void OnPrintPage(PrintPageEventArgs e)
		{
			base.OnPrintPage(e);
			e.HasMorePages = this.SSXMLPrintDocument_PrintPage(e.Graphics);
		}
		#endregion
	}
}
