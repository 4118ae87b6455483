/*
 * Loads an encrypted XML form definition into a PrintDocument, builds a paintable object for each
 * static and dynamic content node, and prints the static objects with $P{name} placeholders filled
 * in. setXML(file) reads the file, decrypts it through CryptFL with a key file in the startup
 * folder, and hands the parsed document to setXML(). setXML() copies root attributes into fields,
 * reads the margins, parameters and content children, builds the ICustomPaint arrays and then
 * applies grid settings to them. SaveXMLDocument writes the same attributes and elements back, and
 * SaveFile encrypts the text and writes it to disk. At print time, OnBeginPrint resets the page
 * and row counters and resolves placeholders in TextField texts, and OnPrintPage paints the
 * non-null static objects on a single page.
 */
using System;
using System.Collections;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.ComponentModel;
using System.Windows.Forms;
using System.Xml;

//復号化用に引用
using CryptFL;

namespace jp.co.braravel.CyriVio
{
	/// <summary>
	/// Summary description for PelveVan.
	/// </summary>
	public partial class PelveVan : System.Drawing.Printing.PrintDocument
	{
		#region PelveVan独自で定義しているメソッド群

		#region Constructors
		/// <summary>
		/// Sets every collection to empty and every named string setting to "". m_isXmlOK starts
		/// true, so printing draws objects unless a later XML error clears it.
		/// </summary>
		public PelveVan()
		{
			InitializeComponent();
			m_isXmlOK = true;
			m_hashtableDataTables = new Hashtable();
			m_hashtableParameterValues = new Hashtable();
			m_hashtableRowsPrintedSoFar = new Hashtable();
			m_hashtableTheCharts = new Hashtable();
			m_hashtableTheColumns = new Hashtable();
			m_parametersDeclared = new Parameters();
			m_arrayListRowInfo = new ArrayList();
			m_icustompaintStaticObjects = new ICustomPaint[0];
			m_icustompaintDynamicObjects = new ICustomPaint[0];
			// Default grid of 8 by 8, kept until GridSizeX or GridSizeY attributes replace a side
			// during setXML().
			m_sizeGridSize = new Size(8, 8);
			m_stringSettingName = m_stringDBConnectName = m_stringSQLName = m_stringDataTable = "";
			m_stringDetailsSQL = m_stringUseReportName = m_stringEditor = m_stringPassword = "";
			// Seeds pageNumber, totalPages, systemDate and systemTime now, so
			// ResolveParameterValues can find them even if no XML is ever loaded.
			initSystemParameters();
		}
		/// <summary>
		/// Runs the default constructor first. Passing true skips PrepareStaticObjects in
		/// PelveVan_BeginPrint, so TextField texts keep their $P{...} placeholders while designing.
		/// </summary>
		public PelveVan(bool theMode) : this()
		{
			this.m_isDesignMode = theMode;
		}
		/// <summary>
		/// Uses the caller's Hashtable reference as the parameter value table. Its values only
		/// replace $P{name} when the name is also declared in the parameters element.
		/// </summary>
		public PelveVan(Hashtable parameters) : this() 
		{
            this.m_hashtableParameterValues = parameters;
		}
		#endregion

		#region dispose
		/// <summary>
		/// Releases the license and the component container only when called with disposing true.
		/// The license field is set to null so a second call does not dispose it again.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if (disposing)
			{
				if (m_designLicense != null)
				{
					m_designLicense.Dispose();
					m_designLicense = null;
				}
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		~PelveVan()
		{
			Dispose();
		}
		#endregion

		#region Component Designer generated code
		protected void InitializeComponent()
		{
		}
		#endregion

		#region データの追加
		/// <summary>
		/// Registers a table under its TableName and gives it a printed-row counter of 0. Any
		/// exception is swallowed; for example, a null table throws on TableName before either
		/// Hashtable changes, so both stay as they were.
		/// </summary>
		public void AddData(DataTable newTable)
		{
			try
			{
				// Hashtable.Add throws on an existing key, so a table with the same name is
				// removed first from both tables. This keeps the data table and row counter
				// entries paired by name.
				if (m_hashtableDataTables.Contains(newTable.TableName))
				{
					m_hashtableDataTables.Remove(newTable.TableName);
					m_hashtableRowsPrintedSoFar.Remove(newTable.TableName);
				}

				m_hashtableDataTables.Add(newTable.TableName, newTable);
				m_hashtableRowsPrintedSoFar.Add(newTable.TableName, 0);
			}
			catch (System.Exception)
			{}
		}
		#endregion

		#region 静的記述要素の初期化
		/// <summary>
		/// Builds one ICustomPaint per node of the static content list, choosing the class by the
		/// node name. Each object is made with zero bounds and then filled by its own
		/// LoadFromXMLNode. A null node list gives an empty array.
		/// </summary>
		public void InitStaticObjects()
		{
			if (null == m_xmlnodelistStaticElements)
			{
				m_icustompaintStaticObjects = new ICustomPaint[0];
				return;
			}

			// The array is sized to the node count so that slot i always matches node i, including
			// for nodes that get no object.
			m_icustompaintStaticObjects = new ICustomPaint[m_xmlnodelistStaticElements.Count];
			for (int i = 0; i < m_xmlnodelistStaticElements.Count; i++)
			{
				switch (m_xmlnodelistStaticElements[i].Name)
				{
					case "textField":
					{
						m_icustompaintStaticObjects[i] = new TextField(0, 0, 0, 0, this);
						((TextField) m_icustompaintStaticObjects[i]).LoadFromXMLNode(m_xmlnodelistStaticElements[i]);
					}
					break;

					case "ComboBoxField":
					{
						m_icustompaintStaticObjects[i] = new ComboBoxField(0, 0, 0, 0, this);
						((ComboBoxField) m_icustompaintStaticObjects[i]).LoadFromXMLNode(m_xmlnodelistStaticElements[i]);
					}
					break;

					case "CheckBoxField":
					{
						m_icustompaintStaticObjects[i] = new CheckBoxField(0, 0, 0, 0, this);
						((CheckBoxField) m_icustompaintStaticObjects[i]).LoadFromXMLNode(m_xmlnodelistStaticElements[i]);
					}
					break;

					case "LabelField":
					{
						m_icustompaintStaticObjects[i] = new LabelField(0, 0, 0, 0, this);
						((LabelField) m_icustompaintStaticObjects[i]).LoadFromXMLNode(m_xmlnodelistStaticElements[i]);
					}
					break;

					case "Line":
					{
						m_icustompaintStaticObjects[i] = new Line(0, 0, 0, 0, this);
						((Line) m_icustompaintStaticObjects[i]).LoadFromXMLNode(m_xmlnodelistStaticElements[i]);
					}
					break;

					case "Rect":
					{
						m_icustompaintStaticObjects[i] = new Rect(0, 0, 0, 0, this);
						((Rect) m_icustompaintStaticObjects[i]).LoadFromXMLNode(m_xmlnodelistStaticElements[i]);
					}
					break;

					default:
					{
						// Any other node name, such as chartBox or a #comment node, leaves a null
						// slot. PelveVan_PrintPage skips null slots when painting.
						m_icustompaintStaticObjects[i] = null;
					}
					break;
				}
			}
		}
		#endregion

		#region 動的記述要素の初期化
		/// <summary>
		/// Same mapping as InitStaticObjects, applied to the dynamicContent nodes.
		/// PelveVan_PrintPage does not paint these objects, but SaveXMLDocument writes them back
		/// out.
		/// </summary>
		public void InitDynamicObjects()
		{
			if (null == m_xmlnodelistDynamicElements)
			{
				m_icustompaintDynamicObjects = new ICustomPaint[0];
				return;
			}

			m_icustompaintDynamicObjects = new ICustomPaint[m_xmlnodelistDynamicElements.Count];
			for (int i = 0; i < m_xmlnodelistDynamicElements.Count; i++)
			{
				switch (m_xmlnodelistDynamicElements[i].Name)
				{
					case "textField":
					{
						m_icustompaintDynamicObjects[i] = new TextField(0, 0, 0, 0, this);
						((TextField) m_icustompaintDynamicObjects[i]).LoadFromXMLNode(m_xmlnodelistDynamicElements[i]);
					}
					break;

					case "ComboBoxField":
					{
						m_icustompaintDynamicObjects[i] = new ComboBoxField(0, 0, 0, 0, this);
						((ComboBoxField) m_icustompaintDynamicObjects[i]).LoadFromXMLNode(m_xmlnodelistDynamicElements[i]);
					}
					break;

					case "CheckBoxField":
					{
						m_icustompaintDynamicObjects[i] = new CheckBoxField(0, 0, 0, 0, this);
						((CheckBoxField) m_icustompaintDynamicObjects[i]).LoadFromXMLNode(m_xmlnodelistDynamicElements[i]);
					}
					break;

					case "LabelField":
					{
						m_icustompaintDynamicObjects[i] = new LabelField(0, 0, 0, 0, this);
						((LabelField) m_icustompaintDynamicObjects[i]).LoadFromXMLNode(m_xmlnodelistDynamicElements[i]);
					}
					break;

					case "Line":
					{
						m_icustompaintDynamicObjects[i] = new Line(0, 0, 0, 0, this);
						((Line) m_icustompaintDynamicObjects[i]).LoadFromXMLNode(m_xmlnodelistDynamicElements[i]);
					}
					break;

					case "Rect":
					{
						m_icustompaintDynamicObjects[i] = new Rect(0, 0, 0, 0, this);
						((Rect) m_icustompaintDynamicObjects[i]).LoadFromXMLNode(m_xmlnodelistDynamicElements[i]);
					}
					break;

					default:
					{
						m_icustompaintDynamicObjects[i] = null;
					}
					break;
				}
			}
		}
		#endregion

		#region アライメントの調整
		/// <summary>
		/// Assigns each object's alignments to themselves so that whatever each object's alignment
		/// setter does runs again after the page geometry changes. setXML() attaches this method to
		/// OnMarginsChanged and OnPageLayoutChanged.
		/// </summary>
		public void RepeatAlignments(object sender)
		{
			for (int i = 0; i < m_icustompaintStaticObjects.Length; i++)
			{
				m_icustompaintStaticObjects[i].HorizontalAlignment = m_icustompaintStaticObjects[i].HorizontalAlignment;
				m_icustompaintStaticObjects[i].VerticalAlignment = m_icustompaintStaticObjects[i].VerticalAlignment;
			}

			for (int i = 0; i < m_icustompaintDynamicObjects.Length; i++)
			{
				m_icustompaintDynamicObjects[i].HorizontalAlignment = m_icustompaintDynamicObjects[i].HorizontalAlignment;
				m_icustompaintDynamicObjects[i].VerticalAlignment = m_icustompaintDynamicObjects[i].VerticalAlignment;
			}
		}
		#endregion

		#region パラメータの設定
		/// <summary>
		/// Replaces the whole parameter value table by reference. Earlier values are not merged in.
		/// </summary>
		public void SetParameters(Hashtable parameters)
		{
			m_hashtableParameterValues = parameters;
		}
		#endregion

		#region 設定のXML化
        //XMLファイルのセット
		public void setXML(string FileName)
		{
			// Reads the file as one encrypted string, decrypts it through OpenFile, parses the
			// result into a new XmlDocument, records the file's folder as DocRoot, and then
			// applies the document through setXML().
			StreamReader reader;
			string strXML;

            // The file is opened before the try block, so a missing file throws straight to the
            // caller and the finally block is never entered.
            reader = File.OpenText(FileName);

			try
			{
				m_xmlDoc = new XmlDocument();
				// With no resolver, the parser does not fetch external DTDs or entities referenced
				// by the document.
				m_xmlDoc.XmlResolver = null;
                strXML = reader.ReadToEnd();

                m_xmlDoc.LoadXml(OpenFile(strXML));

				//document rootを取得
				DocRoot = new System.IO.FileInfo(FileName).DirectoryName;
				// setXML() reads m_xmlDoc, so it must run only after LoadXml has replaced the
				// document.
				setXML();
			}
			catch (Exception e)
			{
				throw e;
			}
			finally
			{
				// Closes the reader whether parsing succeeded or threw.
				reader.Close();
			}
		}

		//ドキュメントのセットするファイルのパス
		public void setXML(XmlDocument XmlDoc, string XMLDocRoot)
		{
			// Takes an already parsed document as it is, with no decryption step, and sets DocRoot
			// from the argument instead of from a file path.
			this.m_xmlDoc = XmlDoc;
			DocRoot = XMLDocRoot;
			setXML();
		}
        /// <summary>
        /// Decrypts the file text with the key file in the application startup folder, in the
        /// Normal mode. When the key file is missing or decoding throws, it shows a modal error
        /// dialog and returns null instead of the decoded text.
        /// </summary>
        private string OpenFile(string stringEncodeData)
        {
            try
            {
                jp.co.braravel.SSErrorDialog.Form_ErrorCodeDialog dlgError;


                CryptFLSSKey crpytKey = new CryptFLSSKey();                
                string stringKeyPath = Application.StartupPath + @"\SSKEY.DAT";

                if (!System.IO.File.Exists(stringKeyPath))
                {
                    dlgError = new jp.co.braravel.SSErrorDialog.Form_ErrorCodeDialog("ZBMD001-00004", null, new Exception("キーファイルが見つかりません。"));
                    dlgError.ShowDialog();
                    return null;
                }

                return crpytKey.Decode(stringEncodeData, stringKeyPath, CryptFLSSKey.CryptFLType.Normal);
            }
            catch (Exception ex)
            {
                jp.co.braravel.SSErrorDialog.Form_ErrorCodeDialog dlgError = new jp.co.braravel.SSErrorDialog.Form_ErrorCodeDialog("ZBMD001-00006",null,ex);
                dlgError.ShowDialog();

                //エラーの場合はnullを返す。
                return null;
            }
        }
        /// <summary>
        /// Encrypts the XML text with the same key file used by OpenFile and writes it as UTF-8.
        /// Returns true only when the write step ran; every other outcome shows a modal dialog and
        /// returns false.
        /// </summary>
        private bool SaveFile(string stringXMLData, string stringFilePath)
        {
            StreamWriter swFile = null;

            try 
            {
                jp.co.braravel.SSErrorDialog.Form_ErrorCodeDialog dlgError;

                //ディレクトリの存在チェック

                string FolderName = System.IO.Path.GetDirectoryName(stringFilePath);

                // The target folder is created before the key file is checked, so the folder can
                // exist even when the method returns false.
                if(!System.IO.Directory.Exists(FolderName))
                {
                    System.IO.Directory.CreateDirectory(FolderName);
                }

                CryptFLSSKey crpytKey = new CryptFLSSKey();
                string stringKeyPath = Application.StartupPath + @"\SSKEY.DAT";

                if (!System.IO.File.Exists(stringKeyPath))
                {
                    dlgError = new jp.co.braravel.SSErrorDialog.Form_ErrorCodeDialog("ZBMD001-00004", null, new Exception("キーファイルが見つかりません。"));
                    dlgError.ShowDialog();
                    return false;
                }

                // The false argument overwrites an existing file instead of appending to it.
                swFile = new StreamWriter(stringFilePath, false, System.Text.Encoding.UTF8);

                swFile.Write(crpytKey.Encode(stringXMLData, stringKeyPath, CryptFLSSKey.CryptFLType.Normal));

                return true;

            }
            catch (Exception ex)
            {
                jp.co.braravel.SSErrorDialog.Form_ErrorCodeDialog dlgError = new jp.co.braravel.SSErrorDialog.Form_ErrorCodeDialog("ZBMD001-00001",null,ex);
                dlgError.ShowDialog();
               
                //エラーの場合はFalseを返す。
                return false;
            }
            finally
            {
                if (swFile != null)
                {
                    // Closing the writer flushes the encoded text to disk; this runs after the
                    // return value is chosen.
                    swFile.Close();
                }
            }
        }
        //xmlファイルからchartBoxを探す
        private void getChartNames()
		{
			// Maps each chartBox element's name attribute to its index in the static node list.
			// InitStaticObjects leaves a null slot at that index, so the number refers to the
			// node, not to a painted object. A repeated name makes Hashtable.Add throw.
			if (null == m_xmlnodelistStaticElements)
			{
				return;
			}

			for (int i = 0; i < m_xmlnodelistStaticElements.Count; i++)
			{
				if ((m_xmlnodelistStaticElements[i].Name == "chartBox") && (m_xmlnodelistStaticElements[i].Attributes["name"] != null))
				{
					m_hashtableTheCharts.Add(m_xmlnodelistStaticElements[i].Attributes["name"].Value, i);
				}
			}
		}

		//パラメータの初期化
		private void initSystemParameters()
		{
			// Date and time are captured once, when the object is built, so printing shows that
			// moment rather than the print time. For example, a time of 9:05:07 pm is stored as
			// 21:05:07.
			m_hashtableSystemValues = new Hashtable();
			m_hashtableSystemValues.Add("pageNumber", 0);
			m_hashtableSystemValues.Add("totalPages", 0);

			m_hashtableSystemValues.Add("systemDate", System.DateTime.Now.ToString("dd/MM/yyyy"));
			m_hashtableSystemValues.Add("systemTime", System.DateTime.Now.ToString("HH:mm:ss"));
		}

		//静的記述要素の調整
		private void PrepareStaticObjects()
		{
			// Overwrites each TextField's Text with its resolved form. After the first run the
			// placeholders are gone, so later calls leave the text as it is.
			for (int i = 0; i < m_icustompaintStaticObjects.Length; i++)
			{
				if (m_icustompaintStaticObjects[i] is TextField)
				{
					TextField textObject = (TextField) m_icustompaintStaticObjects[i];
					textObject.Text = ResolveParameterValues(textObject.Text);
				}
			}
		}

		#region Xmlファイルの解析
		/// <summary>
		/// Stores the child lists of the staticContent and dynamicContent elements. If either
		/// element appears more than once, the last one wins. Other child names are ignored.
		/// </summary>
		private void resolveContents(XmlNode theNode)
		{
			XmlNodeList childNodes = theNode.ChildNodes;
			for (int i = 0; i < childNodes.Count; i++)
			{
				switch (childNodes[i].Name)
				{
					case "staticContent":
						m_xmlnodelistStaticElements = childNodes[i].ChildNodes;
						break;

					case "dynamicContent":
						m_xmlnodelistDynamicElements = childNodes[i].ChildNodes;
						break;
				}
			}
		}
		private void resolveLayout(XmlNode theNode)
		{
            // Only the exact value "Landscape" turns landscape on; any other value gives portrait,
            // and a missing attribute leaves the current setting. The flag is set on
            // DefaultPageSettings directly, so OnPageLayoutChanged is not raised.
            if (theNode.Attributes["layout"] != null)
			{
				string layout = theNode.Attributes["layout"].Value;
				if (layout == "Landscape")
				{
					this.DefaultPageSettings.Landscape = true;
				}
				else
				{
					this.DefaultPageSettings.Landscape = false;
				}
			}
		}

		/// <summary>
		/// Sets the margins in the order top, left, bottom, right on the object returned by
		/// Margins, so OnMarginsChanged is not raised. A missing or non-numeric attribute throws
		/// and stops the sequence. For example, top="50" left="x" sets Top to 50 and leaves Left,
		/// Bottom and Right unchanged.
		/// </summary>
		private void resolveMargins(XmlNode theNode)
		{
			try
			{
				Margins.Top = Convert.ToInt32(theNode.Attributes["top"].Value);
				Margins.Left = Convert.ToInt32(theNode.Attributes["left"].Value);
				Margins.Bottom = Convert.ToInt32(theNode.Attributes["bottom"].Value);
				Margins.Right = Convert.ToInt32(theNode.Attributes["right"].Value);
			}
			catch (System.Exception)
			{}
		}

        /// <summary>
        /// Formの横幅を取得
        /// </summary>
		private void resolvePaperWidth(XmlNode theNode)
		{
            if (theNode.Attributes["paperwidth"] != null)
			{
				// Convert.ToSingle parses with the current culture, matching the float.ToString
				// used by SaveXMLDocument. Only the field changes here; PaperSize is updated only
				// through the FormWidth setter.
				m_floatPaperWidth = Convert.ToSingle(theNode.Attributes["paperwidth"].Value);
			}
		}

        /// <summary>
        /// Formの縦幅を取得
        /// </summary>
        private void resolvePaperHeight(XmlNode theNode)
		{
            if (theNode.Attributes["paperheight"] != null)
			{
				// Same handling as paperwidth: the string is parsed with the current culture and
				// the page's PaperSize is left untouched.
				m_floatPaperHeight = Convert.ToSingle(theNode.Attributes["paperheight"].Value);
			}
		}

        /// <summary>
        /// DBConnect属性の取得
        /// </summary>
        private void resolveDBConnect(XmlNode theNode)
        {
            if(theNode.Attributes["DBConnectName"] != null)
            {
                // Goes through the DBConnectName property. When the attribute is absent, the value
                // set in the constructor or by an earlier load stays.
                DBConnectName = theNode.Attributes["DBConnectName"].Value.ToString();
            }
        }

        /// <summary>
        /// SQL名属性の取得
        /// </summary>
        private void resolveSQLName(XmlNode theNode)
        {
            if(theNode.Attributes["SQLName"] != null)
            {
                SQLName = theNode.Attributes["SQLName"].Value.ToString();
            }
        }

        /// <summary>
        /// データテーブル名属性の取得
        /// </summary>
        private void resolveDataTableName(XmlNode theNode)
        {
            if(theNode.Attributes["DataTableName"] != null)
            {
                DataTable = theNode.Attributes["DataTableName"].Value.ToString();
            }
        }

        /// <summary>
        /// SettingName属性の取得
        /// </summary>
        private void resolveSettingName(XmlNode theNode)
        {
            if(theNode.Attributes["SettingName"] != null)
            {
                SettingName = theNode.Attributes["SettingName"].Value.ToString();
            }
        }
        
        /// <summary>
        /// mButtonStyle属性の取得
        /// </summary>
        private void resolveButtonStyle(XmlNode theNode)
        {
            if(theNode.Attributes["ButtonStyle"] != null)
            {
                // Only the exact text "Bottom" docks at the bottom; any other value docks right.
                // SaveXMLDocument writes the enum name "Bottom" or "Right", so saved files read
                // back the same way.
                if ("Bottom".Equals(theNode.Attributes["ButtonStyle"].Value.ToString()))
                {
                    mButtonStyle = DockStyle.Bottom;
                }
                else
                {
                    mButtonStyle = DockStyle.Right;
                }
            }
        }

        /// <summary>
        /// SQLMode属性の取得
        /// </summary>
        private void resolveSQLMODE(XmlNode theNode)
        {
            if(theNode.Attributes["SQLMODE"] != null)
            {
                // "Details" selects Details, and any other value selects Easy. The saved value is
                // the enum name, so it round-trips.
                if ("Details".Equals(theNode.Attributes["SQLMODE"].Value.ToString()))
                {
                    m_enumSQLType = enumSQLType.Details;
                }
                else
                {
                    m_enumSQLType = enumSQLType.Easy;
                }
            }
        }

        /// <summary>
        /// 詳細検索用SQL文の取得
        /// </summary>
        private void resolveDetailsSQLString(XmlNode theNode)
        {
            if(theNode.Attributes["DetailsSQLString"] != null)
            {
                // Stored as the raw attribute text, with no checks on the SQL it holds.
                m_stringDetailsSQL = theNode.Attributes["DetailsSQLString"].Value.ToString();
            }
        }
        
        /// <summary>
        /// 使用する帳票定義名の取得
        /// </summary>
        private void resolveUseReportName(XmlNode theNode)
        {
            if (theNode.Attributes["UseReportName"] != null)
            {
                // The name is copied as written; an absent attribute keeps the earlier value.
                m_stringUseReportName = theNode.Attributes["UseReportName"].Value.ToString();
            }
        }

        /// <summary>
        /// グリッド使用有無の取得
        /// </summary>
        private void resolveUseGrid(XmlNode theNode)
        {
            if(theNode.Attributes["UseGrid"] != null)
            {
                // Only the exact text "False" turns the grid off, so "false" in lowercase turns it
                // on. bool.ToString writes "True" or "False", so saved files round-trip. The value
                // only reaches the static objects when setXML() later assigns UseGrid.
                if ("False".Equals(theNode.Attributes["UseGrid"].Value.ToString()))
                {
                    UseGrid = false;
                }
                else
                {
                    UseGrid = true;
                }
            }
        }

        /// <summary>
        /// 作成者の情報を取得
        /// </summary>
        private void resolveEditor(XmlNode theNode)
        {
            if(theNode.Attributes["Editor"] != null)
            {
                m_stringEditor = theNode.Attributes["Editor"].Value.ToString();
            }
        }

        /// <summary>
        /// プロダクト名を取得
        /// </summary>
        private void resolveProductName(XmlNode theNode)
        {
            if(theNode.Attributes["ProductName"] != null)
            {
                // ProductName has no setter, so this attribute is the only way the product name
                // gets set.
                m_stringProductName = theNode.Attributes["ProductName"].Value.ToString();
            }
        }

        /// <summary>
        /// パスワードを取得
        /// </summary>
        private void resolvePassword(XmlNode theNode)
        {
            if(theNode.Attributes["Password"] != null)
            {
                m_stringPassword = theNode.Attributes["Password"].Value.ToString();
            }
        }

        /// <summary>
        /// プログラム作成日を取得
        /// </summary>
        private void resolveCreateDateTime(XmlNode theNode)
        {
            if(theNode.Attributes["CreateDateTime"] != null)
            {
                // DateTime.Parse reads the "s" pattern written by SaveXMLDocument. A value it
                // cannot parse throws FormatException, which the catch clauses in setXML() do not
                // handle, so it reaches the caller.
                m_datetimeCreateDateTime = DateTime.Parse(theNode.Attributes["CreateDateTime"].Value.ToString());
            }
        }

        /// <summary>
        /// プログラム最終編集日を取得
        /// </summary>
        private void resolveEditDateTime(XmlNode theNode)
        {
            if(theNode.Attributes["EditDateTime"] != null)
            {
                // Same parsing as CreateDateTime, with the same exception behaviour for text that
                // is not a date.
                m_datetimeEditDateTime = DateTime.Parse(theNode.Attributes["EditDateTime"].Value.ToString());
            }
        }

        /// <summary>
        /// 製品しようフラグを取得
        /// </summary>
        private void resolveProductSample(XmlNode theNode)
        {
            if(theNode.Attributes["ProductSample"] != null)
            {
                // Only the exact text "False" clears the flag; any other present value sets it.
                if ("False".Equals(theNode.Attributes["ProductSample"].Value.ToString()))
                {
                    m_isProductSample = false;
                }
                else
                {
                    m_isProductSample = true;
                }
            }
        }

        /// <summary>
        /// EnterKeyでの次のフォーカスに移る情報を取得
        /// </summary>
        private void resolveEnterKeyNextFocus(XmlNode theNode)
        {
            if(theNode.Attributes["EnterKeyNextFocus"] != null)
            {
                // Only the exact text "False" clears the flag; any other present value sets it.
                if ("False".Equals(theNode.Attributes["EnterKeyNextFocus"].Value.ToString()))
                {
                    m_isEnterNextFocus = false;
                }
                else
                {
                    m_isEnterNextFocus = true;
                }
            }
        }

        /// <summary>
        /// GridのＸ軸の値を取得
        /// </summary>
        private void resolveGridSizeX(XmlNode theNode)
        {
            if(theNode.Attributes["GridSizeX"] != null)
            {
                // int.Parse throws on non-numeric text, and that exception leaves setXML(). Only
                // the width changes here; the height comes from GridSizeY.
                m_sizeGridSize.Width = int.Parse(theNode.Attributes["GridSizeX"].Value.ToString());
            }
        }

        /// <summary>
        /// GridのＹ軸の値を取得
        /// </summary>
        private void resolveGridSizeY(XmlNode theNode)
        {
            if(theNode.Attributes["GridSizeY"] != null)
            {
                // Only the height of the grid size changes here. setXML() then applies the whole
                // size to the objects through GridSize.
                m_sizeGridSize.Height = int.Parse(theNode.Attributes["GridSizeY"].Value.ToString());
            }
        }
        
        /// <summary>
        /// RowInfoの取得
        /// </summary>
        private void resolveRowInfo(XmlNode theNode)
        {
            // Reads RowInfoCount, then the attributes RowInfo0 up to RowInfo(count-1). For
            // example, a count of 2 reads RowInfo0 and RowInfo1. Entries are appended to the
            // existing list, and a missing numbered attribute throws out of setXML().
            if(theNode.Attributes["RowInfoCount"] != null)
            {
                int intRowInfoCount = int.Parse(theNode.Attributes["RowInfoCount"].Value.ToString());
                for(int i=0;i<intRowInfoCount;i++)
                {
                    m_arrayListRowInfo.Add(theNode.Attributes["RowInfo" + i.ToString()].Value.ToString());
                }
            }
        }

		/// <summary>
		/// Declares one Parameter per child node from its name attribute, skipping any that
		/// m_parametersDeclared already contains. A child with no name attribute throws inside the
		/// try and is skipped.
		/// </summary>
		private void resolveParameterDeclaration(XmlNode theNode)
		{
			XmlNodeList parameterNodes = theNode.ChildNodes;
			for (int i = 0; i < parameterNodes.Count; i++)
			{
				try
				{
					Parameter param = new Parameter(parameterNodes[i].Attributes["name"].Value);
					if (!m_parametersDeclared.Contains(param))
					{
						m_parametersDeclared.Add(param);
					}
				}
				catch (System.Exception)
				{
					continue;
				}
			}
		}
		#endregion

		#region Xmlドキュメントのとりまとめ
		/// <summary>
		/// Applies the loaded document in a fixed order: root attributes, then the margins,
		/// parameters and content children, then the object arrays built from the node lists set by
		/// resolveContents. Grid settings come last because their property setters loop over the
		/// static objects.
		/// </summary>
		private void setXML()
		{
			try 
			{ 
				XmlNode staticRoot = m_xmlDoc.DocumentElement;
				XmlNodeList parts = staticRoot.ChildNodes;
				resolveSettingName(staticRoot);
                resolvePaperWidth(staticRoot);
                resolvePaperHeight(staticRoot);
                resolveDBConnect(staticRoot);
                resolveSQLName(staticRoot);
                resolveSQLMODE(staticRoot);
                resolveDataTableName(staticRoot);
                resolveButtonStyle(staticRoot);
                resolveDetailsSQLString(staticRoot);
                resolveUseReportName(staticRoot);
                resolveRowInfo(staticRoot);
                resolveLayout(staticRoot);
                resolveProductSample(staticRoot);
                resolveProductName(staticRoot);
                resolveEditor(staticRoot);
                resolvePassword(staticRoot);
                resolveCreateDateTime(staticRoot);
                resolveEditDateTime(staticRoot);

				// Only the margins, parameters and content child elements are read; any other
				// child is ignored.
				for (int i = 0; i < parts.Count; i++)
				{
					switch (parts[i].Name)
					{
						case "margins":
							resolveMargins(parts[i]);
							break;

						case "parameters":
							resolveParameterDeclaration(parts[i]);
							break;

						case "content":
							resolveContents(parts[i]);
							break;
					}
				}

				InitStaticObjects();
				InitDynamicObjects();

                // Must follow InitStaticObjects, because the UseGrid and GridSize setters push
                // their value into every element of the static object array.
                resolveUseGrid(staticRoot);
                resolveEnterKeyNextFocus(staticRoot);
                resolveGridSizeX(staticRoot);
                resolveGridSizeY(staticRoot);
                // Assigns the field's own value back through the property so that the setter
                // copies the size into each static object.
                GridSize = m_sizeGridSize;

				// Each call to setXML() adds one more handler to each event, so after two loads
				// RepeatAlignments runs twice per change.
				this.OnMarginsChanged += new MarginsChangedHandler(this.RepeatAlignments);
				this.OnPageLayoutChanged += new PageLayoutChangedHandler(this.RepeatAlignments);
			}
			catch (System.IO.FileNotFoundException)
			{
			}
			catch (System.Xml.XmlException e)
			{
				// Clearing this flag makes PelveVan_PrintPage draw the error text instead of the
				// form.
				this.m_isXmlOK = false;

				// Walks the InnerException chain and collects one message per line, outermost
				// first.
				System.Exception inner = e;
				m_stringErrorMessage = "";
				while ((null != inner))
				{
					m_stringErrorMessage += inner.Message + "\r\n";
					inner = inner.InnerException;
				}
			}
		}
		#endregion

        #region XMLファイルへの保存
        /// <summary>
        /// PelveVanの設定済み情報をXMLファイルへ保存する
        /// </summary>
        /// <param name="FileName">保存ファイル名（PATHも含む）</param>
        public bool SaveXMLDocument(string FileName)
        {
            #region 作業領域定義

            // Builds the whole XML in memory through a StringWriter. SaveFile then encrypts the
            // text and writes it to the file.
            StringWriter stringData = new StringWriter();
            XmlTextWriter textWriter = new XmlTextWriter(stringData);
            string stringLayout;
            int intIndex;

            jp.co.braravel.SSErrorDialog.Form_ErrorCodeDialog dlgError;
            #endregion
            
            try
            {
                // The name comes from the Layout property, which reads
                // DefaultPageSettings.Landscape.
                stringLayout = "Portrait";
                if (this.Layout == LayoutType.Landscape)
                {
                    stringLayout = "Landscape";
                }

                textWriter.Formatting = Formatting.Indented;

                // The root element carries every setting as an attribute, using the same names the
                // resolve methods read back.
                textWriter.WriteStartElement("jp.co.braravel.CyriVio");

                textWriter.WriteAttributeString("ProductName", m_stringProductName);
                // The version is written as a fixed value; the loading code does not read it.
                textWriter.WriteAttributeString("Version","1.0");
                // bool.ToString gives "True" or "False", which matches the exact "False" test in
                // resolveProductSample.
                textWriter.WriteAttributeString("ProductSample", this.IsSample.ToString());
                textWriter.WriteAttributeString("Editor", this.Editor);
                textWriter.WriteAttributeString("Password", this.PassWord);
                // The "s" format gives yyyy-MM-ddTHH:mm:ss with no time zone, a form
                // DateTime.Parse accepts on load.
                textWriter.WriteAttributeString("CreateDateTime", this.CreateDate.ToString("s"));
                textWriter.WriteAttributeString("EditDateTime", this.EditDate.ToString("s"));

                textWriter.WriteAttributeString("SettingName", this.SettingName.ToString());
                // float.ToString uses the current culture, matching Convert.ToSingle in
                // resolvePaperWidth and resolvePaperHeight.
                textWriter.WriteAttributeString("paperwidth", this.m_floatPaperWidth.ToString());
                textWriter.WriteAttributeString("paperheight", this.m_floatPaperHeight.ToString());
                textWriter.WriteAttributeString("DBConnectName", this.DBConnectName);
                textWriter.WriteAttributeString("SQLName", this.SQLName);
                textWriter.WriteAttributeString("DataTableName", this.DataTable);
                textWriter.WriteAttributeString("DetailsSQLString", this.m_stringDetailsSQL);
                textWriter.WriteAttributeString("SQLMODE", this.m_enumSQLType.ToString());

                textWriter.WriteAttributeString("UseReportName", this.m_stringUseReportName.ToString());
                textWriter.WriteAttributeString("ButtonStyle", this.ButtonStyle.ToString());
                textWriter.WriteAttributeString("UseGrid",this.UseGrid.ToString());
                textWriter.WriteAttributeString("EnterKeyNextFocus",this.m_isEnterNextFocus.ToString());
                textWriter.WriteAttributeString("GridSizeX",this.GridSize.Width.ToString());
                textWriter.WriteAttributeString("GridSizeY",this.GridSize.Height.ToString());

                // The count goes first, then one numbered attribute per entry. For example, three
                // entries give RowInfo0, RowInfo1 and RowInfo2, the numbering resolveRowInfo
                // expects.
                textWriter.WriteAttributeString("RowInfoCount",this.RowInfo.Count.ToString());
                for(intIndex=0; intIndex<this.RowInfo.Count;intIndex++)
                {
                    textWriter.WriteAttributeString("RowInfo" + intIndex.ToString(),this.RowInfo[intIndex].ToString());
                }
                
                string stringDir = Path.GetDirectoryName(FileName);
                textWriter.WriteAttributeString("layout", stringLayout);

                #region margin部分
                // Margin values are written as the integer PrintDocument margins, in hundredths of
                // an inch, in the order left, top, right, bottom.
                textWriter.WriteStartElement("margins");
                textWriter.WriteAttributeString("left", this.Margins.Left.ToString());
                textWriter.WriteAttributeString("top", this.Margins.Top.ToString());
                textWriter.WriteAttributeString("right", this.Margins.Right.ToString());
                textWriter.WriteAttributeString("bottom", this.Margins.Bottom.ToString());
                textWriter.WriteEndElement();
                #endregion

                #region  parameter部分
                // The parameters element is written only when at least one parameter is declared,
                // and each parameter keeps only its name.
                if (this.Parameters.Count > 0)
                {
                    textWriter.WriteStartElement("parameters");
                    for (intIndex = 0; intIndex < this.Parameters.Count; intIndex++)
                    {
                        textWriter.WriteStartElement("parameter");
                        textWriter.WriteAttributeString("name", this.Parameters[intIndex].Name);
                        textWriter.WriteEndElement();
                    }
                    textWriter.WriteEndElement();
                }
                #endregion


                #region content部分
                // The content element is left out when both object arrays are empty. Loading such
                // a file on a new instance then gives empty arrays.
                if ((this.m_icustompaintStaticObjects.Length > 0) || (this.m_icustompaintDynamicObjects.Length > 0))
                {
                    textWriter.WriteStartElement("content");
                    #region 静的部分
                    if (this.m_icustompaintStaticObjects.Length > 0)
                    {
                        textWriter.WriteStartElement("staticContent");
                        for (intIndex = 0; intIndex < this.m_icustompaintStaticObjects.Length; intIndex++)
                        {
                            // Each object writes its own element through AddXMLToWriter, in array
                            // order, which becomes the node order on the next load.
                            this.m_icustompaintStaticObjects[intIndex].AddXMLToWriter(ref textWriter);
                        }
                        textWriter.WriteEndElement();
                    }
                    #endregion
                    #region 動的部分
                    if (this.m_icustompaintDynamicObjects.Length > 0)
                    {
                        textWriter.WriteStartElement("dynamicContent");
                        for (intIndex = 0; intIndex < this.m_icustompaintDynamicObjects.Length; intIndex++)
                        {
                            this.m_icustompaintDynamicObjects[intIndex].AddXMLToWriter(ref textWriter);
                        }
                        textWriter.WriteEndElement();
                    }
                    #endregion
                    textWriter.WriteEndElement();
                }
                #endregion

                // Closes the root element, so the StringWriter now holds one complete document.
                textWriter.WriteEndElement();

                // The result is whatever SaveFile returns, so any write or key problem shows up as
                // false after its own dialog.
                return SaveFile(stringData.ToString(), FileName);
            }
            catch (Exception ex)
            {
                // An exception while building the XML shows a dialog and returns false, and
                // SaveFile is not called.
                dlgError = new jp.co.braravel.SSErrorDialog.Form_ErrorCodeDialog("ZBMD001-00001", null, ex);
                dlgError.ShowDialog();

                return false;
            }
            finally
            {
                if (stringData != null)
                {
                    stringData.Close();
                }
                textWriter.Close();
            }
        }

        #endregion

        #region PelveVanPageの印刷処理

        /// <summary>
        /// Counts the page, then paints each non-null static object in array order, so later
        /// objects draw over earlier ones. It always returns false, so a print job is one page.
        /// When the XML failed to parse, it draws the error text at the top left instead.
        /// </summary>
        public bool PelveVan_PrintPage(Graphics g)
		{
			if (this.m_isXmlOK)
			{
				m_hashtableSystemValues["pageNumber"] = ((int) m_hashtableSystemValues["pageNumber"]) + 1;
				// Clears any transform left on the Graphics, so objects paint from the page
				// origin.
				g.ResetTransform();
				for (int i = 0; i < m_icustompaintStaticObjects.Length; i++)
				{
					if (m_icustompaintStaticObjects[i] != null)
					{
						m_icustompaintStaticObjects[i].Paint(g);
					}
				}

				return false;
			}
			else
			{
				string errorMessage = "Xml file structure is incorrect !\r\n\r\n";
				// The message chain gathered in setXML() follows a fixed heading, drawn in
				// 10-point Tahoma in black.
				g.DrawString(errorMessage + m_stringErrorMessage, new System.Drawing.Font("Tahoma", 10), new SolidBrush(Color.Black), 0, 0);
				return false;
			}
		}
		#endregion

		#region 印刷（PrintDocumentのイベントから描画処理を呼び出す）
		/// <summary>
		/// The base call raises the BeginPrint event for outside handlers before this object resets
		/// its own state.
		/// </summary>
		protected override void OnBeginPrint(PrintEventArgs e)
		{
			base.OnBeginPrint(e);
			PelveVan_BeginPrint();
		}

		/// <summary>
		/// Outside PrintPage handlers run first, then the static objects are painted; the return
		/// value of false ends the job after this page.
		/// </summary>
		protected override void OnPrintPage(PrintPageEventArgs e)
		{
			base.OnPrintPage(e);
			e.HasMorePages = PelveVan_PrintPage(e.Graphics);
		}
		#endregion

		#region 印刷開始
		/// <summary>
		/// Resets print state for a new job. This method is public and can also be called without a
		/// print job.
		/// </summary>
		public void PelveVan_BeginPrint() 
		{
			if (!m_isDesignMode)
			{
				// Placeholders are resolved before pageNumber is reset below. $P{pageNumber}
				// therefore takes the counter left by the previous job, which is 0 on the first
				// print.
				PrepareStaticObjects();
			}
			IDictionaryEnumerator id = m_hashtableDataTables.GetEnumerator();
			while (id.MoveNext())
			{
				m_hashtableRowsPrintedSoFar[id.Key] = 0;
			}
			m_hashtableSystemValues["pageNumber"] = 0;
			m_hashtableSystemValues["totalPages"] = 0;
		}
		#endregion

		#region サイズの調整
		/// <summary>
		/// Gives a percentage of the printable width, which is the page bounds width minus the left
		/// and right margins, never below 0. theFill is clamped to 0 through 100, and integer
		/// division truncates. For example, bounds 850 wide with margins of 100 give 650; "50"
		/// gives 325, "150" gives 650, and non-numeric text returns the full 650.
		/// </summary>
		private int adjustHorizontalFill(string theFill)
		{
			int fillDistance = Math.Max(0, base.DefaultPageSettings.Bounds.Right - base.DefaultPageSettings.Bounds.Left - base.DefaultPageSettings.Margins.Left - base.DefaultPageSettings.Margins.Right);
			try
			{
				int iPctFill = Convert.ToInt32(theFill);
				if (iPctFill > 100)
				{
					iPctFill = 100;
				}
				else if (iPctFill < 0)
				{
					iPctFill = 0;
				}
				fillDistance = iPctFill * fillDistance / 100;
			}
			catch (System.Exception)
			{}
			return fillDistance;
		}

		/// <summary>
		/// Same as adjustHorizontalFill but for height, using the top and bottom margins. For
		/// example, bounds 1100 tall with margins of 100 give 900, and "33" gives 33 * 900 / 100 =
		/// 297.
		/// </summary>
		private int adjustVerticalFill(string theFill)
		{
			int fillDistance = Math.Max(0, base.DefaultPageSettings.Bounds.Bottom - base.DefaultPageSettings.Bounds.Top - base.DefaultPageSettings.Margins.Top - base.DefaultPageSettings.Margins.Bottom);
			try
			{
				int iPctFill = Convert.ToInt32(theFill);
				if (iPctFill > 100)
				{
					iPctFill = 100;
				}
				else if (iPctFill < 0)
				{
					iPctFill = 0;
				}
				fillDistance = iPctFill * fillDistance / 100;

			}
			catch (System.Exception)
			{}
			return fillDistance;
		}
		#endregion

		#endregion

		#endregion

		#region PelveVan独自のイベント群
		
		/// <summary>
		/// グリッドのサイズ
		/// </summary>
		[DescriptionAttribute("グリッドのサイズ")]
		[CategoryAttribute("フォーム設定")]
		public Size GridSize
		{
			get
			{
				return m_sizeGridSize;
			}
			// Stores the size and copies it into each static object. Dynamic objects are not
			// updated here.
			set
			{
				m_sizeGridSize = value;

				//グリッドサイズの再設定
				for(int i=0;i<this.m_icustompaintStaticObjects.Length;i++)
				{
					m_icustompaintStaticObjects[i].GridSize = this.GridSize;
				}
			}
		}

        /// <summary>
        /// グリッドの使用有無
        /// </summary>
        [DescriptionAttribute("グリッドの使用有無")]
        [CategoryAttribute("フォーム設定")]
        public bool UseGrid
        {
            get
            {
                return m_useGrid;
            }
            // Stores the flag and copies it into each static object only.
            set
            {
                m_useGrid = value;

                //グリッドの使用有無の再設定
                for(int i=0;i<this.m_icustompaintStaticObjects.Length;i++)
                {
                    m_icustompaintStaticObjects[i].UseGrid = this.UseGrid;
                }
            }
        }

        /// <summary>
        /// 行情報
        /// </summary>
        [Browsable(false)]
        public ArrayList RowInfo
        {
            get
            {
                return m_arrayListRowInfo;
            }
            // Replaces the list by reference; resolveRowInfo appends to whichever list is current.
            set
            {
                m_arrayListRowInfo = value;
            }
        }

        /// <summary>
        /// プロダクト名
        /// </summary>
        [Browsable(false)]
        public string ProductName
        {
            // Read-only here; the value is set only from the ProductName attribute when XML is
            // loaded.
            get
            {
                return m_stringProductName;
            }
        }

        /// <summary>
        /// プロダクトのサンプル使用状況
        /// </summary>
        [Browsable(false)]
        public bool IsSample
        {
            get
            {
                return m_isProductSample;
            }
            set
            {
                m_isProductSample = value;
            }
        }

        /// <summary>
        /// エディター名
        /// </summary>
        [Browsable(false)]
        public string Editor
        {
            get
            {
                return m_stringEditor;
            }
            set
            {
                m_stringEditor = value;
            }
        }

        /// <summary>
        /// プログラムのパスワード
        /// </summary>
        [Browsable(false)]
        public string PassWord
        {
            get
            {
                return m_stringPassword;
            }
            set
            {
                m_stringPassword = value;
            }
        }

        /// <summary>
        /// プログラムの作成日
        /// </summary>
        [Browsable(false)]
        public DateTime CreateDate
        {
            get
            {
                return m_datetimeCreateDateTime;
            }
            set
            {
                m_datetimeCreateDateTime = value;
            }
        }

        /// <summary>
        /// プログラムの最終編集日
        /// </summary>
        [Browsable(false)]
        public DateTime EditDate
        {
            get
            {
                return m_datetimeEditDateTime;
            }
            set
            {
                m_datetimeEditDateTime = value;
            }
        }

        /// <summary>
        /// Enterキー押下時に次のフォーカスへ移るガイド
        /// </summary>
        [CategoryAttribute("フォーム設定")]
        [DescriptionAttribute("Enterキー押下時に次のフォーカスに移るかどうか")]
        public bool EnterKeyNextFocus
        {
            get
            {
                return m_isEnterNextFocus;
            }
            set
            {
                m_isEnterNextFocus = value;
            }
        }

        /// <summary>
        /// ボタンの配置ガイド
        /// </summary>
        [CategoryAttribute("フォーム設定")]
        [DescriptionAttribute("検索、閉じるボタンのスタイル")]
        public enumButtonDockStyle ButtonStyle
        {
            // Only DockStyle.Bottom reads back as Bottom. Any other dock value, such as Fill set
            // through the public field, reads back as Right.
            get
            {
                if(this.mButtonStyle == DockStyle.Bottom)
                {
                    return enumButtonDockStyle.Bottom;
                }

                return enumButtonDockStyle.Right;
            }
            set
            {
                if(value == enumButtonDockStyle.Bottom)
                {
                    this.mButtonStyle = DockStyle.Bottom;
                }
                else
                {
                    this.mButtonStyle = DockStyle.Right;
                }
            }
        }

        /// <summary>
        /// 接続の種類
        /// </summary>
        [Browsable(false)]
        public string ConnectType
        {
            // ConnectType is neither written by SaveXMLDocument nor read by setXML(), so it does
            // not survive a save and reload.
            get
            {
                return m_stringConnectType;
            }
            set
            {
                m_stringConnectType = value;
            }
        }

        /// <summary>
        /// 詳細検索用ＳＱＬの文字列
        /// </summary>
        [Browsable(false)]
        public string DetailsSQL
        {
            // The same field is read from and written to the DetailsSQLString attribute.
            get
            {
                return m_stringDetailsSQL;
            }
            set
            {
                m_stringDetailsSQL = value;
            }
        }

        /// <summary>
        /// 使用する帳票定義
        /// </summary>
        [CategoryAttribute("フォーム設定")]
        [DescriptionAttribute("使用する帳票定義名")]
        public string UseReportName
        {
            get
            {
                return m_stringUseReportName;
            }
            set
            {
                m_stringUseReportName = value;
            }
        }

        /// <summary>
        /// ＳＱＬ文の種別
        /// </summary>
        [CategoryAttribute("データベース設定")]
        [DescriptionAttribute("使用するSQL文の種別")]
        public enumSQLType SQLType
        {
            get
            {
                return m_enumSQLType;
            }
            set
            {
                m_enumSQLType = value;
            }
        }
        
        /// <summary>
        /// 使用するデータテーブル
        /// </summary>
        [CategoryAttribute("フォーム設定")]
        [DescriptionAttribute("検索に使用するテーブル名（ＳＱＬの自動生成時に使用")]
        public string DataTable
        {
            // The table name is pasted into the FROM clause by GetSQLText.
            get
            {
                return m_stringDataTable;
            }
            set
            {
                m_stringDataTable = value;
            }
        }        

        /// <summary>
        /// 使用するＳＱＬの定義情報
        /// </summary>
        [CategoryAttribute("データベース設定")]
        [DescriptionAttribute("使用するSQL定義名")]
        public string SQLName
        {
            get
            {
                return m_stringSQLName;
            }
            set
            {
                m_stringSQLName = value;
            }
        }
        
        /// <summary>
        /// 使用する接続定義名
        /// </summary>
        [CategoryAttribute("データベース設定")]
        [DescriptionAttribute("使用する接続定義名")]
        public string DBConnectName
        {
            get
            {
                return m_stringDBConnectName;
            }
            set
            {
                m_stringDBConnectName = value;
            }
        }

        /// <summary>
        /// 設定情報名
        /// ２００６／４／１９
        /// </summary>
        [CategoryAttribute("フォーム設定")]
        [DescriptionAttribute( "設定名称" )]
        public string SettingName
        {
            get
            {
                return m_stringSettingName;
            }

            set
            {
                m_stringSettingName = value;
            }
        }

        /// <summary>
        /// 登録済みのデータテーブル
        /// </summary>
        [Browsable(false)]
        public Hashtable DataTables
		{
			// Returns the live Hashtable. Adding to it directly skips AddData, so no row counter
			// entry is created for that table.
			get
			{
				return m_hashtableDataTables;
			}
		}
        /// <summary>
        /// 設定ファイルのあるフォルダ
        /// </summary>
        [Browsable(false)]
        public string DocRoot
		{
			set
			{
				m_stringDocRoot = value;
			}
			get
			{
				return m_stringDocRoot;
			}
		}

        /// <summary>
        /// 静的部分を反映する静的要素
        /// </summary>
        [Browsable(false)]
        public ICustomPaint[] StaticObjects
		{
			get
			{
				return this.m_icustompaintStaticObjects;
			}
			set
			{
				this.m_icustompaintStaticObjects = value;
			}
		}

        /// <summary>
        /// 動的部分を反映する動的要素
        /// </summary>
        [Browsable(false)]
        public ICustomPaint[] DynamicObjects
		{
			get
			{
				return this.m_icustompaintDynamicObjects;
			}
			set
			{
				this.m_icustompaintDynamicObjects = value;
			}
		}

        /// <summary>
        /// ページのレイアウト
        /// </summary>
        [Browsable(false)]
        public LayoutType Layout
		{
			// Maps DefaultPageSettings.Landscape to the enum. The setter raises
			// OnPageLayoutChanged even when the value does not change.
			get
			{
				if (base.DefaultPageSettings.Landscape)
				{
					return LayoutType.Landscape;
				}
				return LayoutType.Portrait;
			}
			set
			{
				if (value == LayoutType.Landscape)
				{
					base.DefaultPageSettings.Landscape = true;
				}
				else
				{
					base.DefaultPageSettings.Landscape = false;
				}

				if (this.OnPageLayoutChanged != null)
				{
					this.OnPageLayoutChanged(this);
				}
			}
		}

        /// <summary>
        /// 余白設定
        /// </summary>
        [Browsable(false)]
        public Margins Margins
		{
			get
			{
				return base.DefaultPageSettings.Margins;
			}
			// Only assigning a new Margins object raises OnMarginsChanged. Changing a side on the
			// returned object does not raise it.
			set
			{
				base.DefaultPageSettings.Margins = value;
				if (OnMarginsChanged != null)
				{
					OnMarginsChanged(this);
				}
			}
		}

        /// <summary>
        /// フォームの高さ
        /// </summary>
        [DescriptionAttribute("フォームの高さ")]
        [CategoryAttribute("フォーム設定")]
        public float FormHeight
        {
            get
            {
                return this.m_floatPaperHeight;
            }
            // Replaces PaperSize with a custom size named "Custom" that keeps the current width.
            // The float height is truncated, so 1169.7 becomes 1169 hundredths of an inch.
            set
            {
                this.m_floatPaperHeight = value;
                base.DefaultPageSettings.PaperSize = new System.Drawing.Printing.PaperSize("Custom", base.DefaultPageSettings.PaperSize.Width, (int)this.m_floatPaperHeight);
            }
        }

        /// <summary>
        /// フォームの幅
        /// </summary>
        [CategoryAttribute("フォーム設定")]
        [DescriptionAttribute("フォームの幅")]
        public float FormWidth
        {
            get
            {
                return this.m_floatPaperWidth;
            }
            // Replaces PaperSize with a custom size that keeps the current height, truncating the
            // width to an int.
            set
            {
                this.m_floatPaperWidth = value;
                base.DefaultPageSettings.PaperSize = new System.Drawing.Printing.PaperSize("Custom", (int)this.m_floatPaperWidth, base.DefaultPageSettings.PaperSize.Height);
            }
        }

        [Browsable(false)]
        public string ResolveParameterValues(string input)
		{
			// Copies the input and replaces each $P{name}. System values are checked first;
			// otherwise the name must be declared and have a value, and an unknown name becomes
			// "". For example, "Page $P{ pageNumber }" with pageNumber 3 gives "Page 3", since the
			// name is trimmed.
			string resolvedString = "";
			int location = -1;
			int previousLocation = 0;
			// Each pass starts after the last handled token, so text between tokens is copied
			// exactly once.
			while ((location = input.IndexOf("$P", previousLocation)) != -1)
			{
				resolvedString += input.Substring(previousLocation, location - previousLocation);
				// A token needs "{" right after "$P" and a "}" somewhere later. Otherwise only the
				// two characters of $P are skipped and dropped, so "A$PB" becomes "AB".
				if (input.Substring(location + 2, 1).Equals("{") && input.IndexOf("}", location + 2) != -1)
				{
					string paramName = input.Substring(location + 3, input.IndexOf("}", location + 2) - (location + 3)).Trim();
					if (m_hashtableSystemValues.ContainsKey(paramName))
					{
						resolvedString += m_hashtableSystemValues[paramName].ToString();
					}
					else if (m_parametersDeclared.Contains(paramName) && m_hashtableParameterValues.ContainsKey(paramName))
					{
						resolvedString += m_hashtableParameterValues[paramName].ToString();
					}
					// Scanning resumes just past the closing brace, so the braces and the name are
					// never copied into the result.
					previousLocation = input.IndexOf("}", location + 2) + 1;
				}
				else
				{
					previousLocation = location + 2;
				}
			}
			// Appends everything after the last token, or the whole input when no $P is found.
			resolvedString += input.Substring(previousLocation);
			return resolvedString;
		}

        /// <summary>
        /// パラメーターの登録
        /// </summary>
        [Browsable(false)]
        public Parameters Parameters
		{
			get
			{
				return this.m_parametersDeclared;
			}
			// Replaces the declared set by reference. ResolveParameterValues and SaveXMLDocument
			// both read the current set.
			set
			{
				this.m_parametersDeclared = value;
			}
		}
		#endregion

		#region PelveVan独自で変数等
        /// <summary>
        /// PelveVanColumn全体からしたＳＱＬ文の作成処理
        /// </summary>
		public string GetSQLText()
		{
			// Returns null unless m_isCreateDyanamicSQL is set. Otherwise it builds SELECT * FROM
			// DataTable WHERE and joins each static object's GetSQLText with AND. For example,
			// table T with fragments a=1 and b=2 gives "SELECT * FROM T WHERE a=1 AND b=2".
			if (this.m_isCreateDyanamicSQL)
			{
				string stringDynamicWhereStatement;
				stringDynamicWhereStatement = "SELECT * FROM " + this.DataTable + " WHERE ";
                for (int z = 0; z < this.m_icustompaintStaticObjects.Length; z++)
                {
                    stringDynamicWhereStatement = stringDynamicWhereStatement + this.m_icustompaintStaticObjects[z].GetSQLText();
                    if (z != (this.m_icustompaintStaticObjects.Length - 1))
                    {
                        stringDynamicWhereStatement = stringDynamicWhereStatement + " AND ";
                    }
                }
				return stringDynamicWhereStatement;
			}
			return null; 
		}
		/// <summary>
		/// Raised by the Margins setter; setXML() attaches RepeatAlignments to it.
		/// </summary>
		public event MarginsChangedHandler OnMarginsChanged;
		/// <summary>
		/// Raised by the Layout setter; setXML() attaches RepeatAlignments to it.
		/// </summary>
		public event PageLayoutChangedHandler OnPageLayoutChanged;

		/// <summary>
		/// Cleared when setXML() catches an XmlException; it chooses between the form and the error
		/// text when printing.
		/// </summary>
		protected bool m_isXmlOK;
		protected bool m_useGrid;                       //グリッドチェック
        protected bool m_isCreateDyanamicSQL;           //SQLのタイプ確認フラグ
        protected bool m_isEnterNextFocus;              //Enterキー押下時に次のフォーカスに移るか

        //プロパティー化済み
        protected bool m_isProductSample;                 //PelveVanの標本使用状況

		protected float m_floatPaperHeight;
		protected float m_floatPaperWidth;
		protected string m_stringDocRoot;
		protected string m_stringErrorMessage;
        protected string m_stringConnectType;             //接続名定義種類
        protected string m_stringDataTable;               //使用データテーブル
        protected string m_stringDetailsSQL;
        protected string m_stringUseReportName;           //使用帳票定義
        protected Size m_sizeGridSize;                    //グリッドのサイズ
        protected XmlDocument m_xmlDoc;
        /// <summary>
        /// Live child lists of the loaded document. Their indexes match the object arrays built by
        /// InitStaticObjects and InitDynamicObjects.
        /// </summary>
        protected XmlNodeList m_xmlnodelistStaticElements;
		protected XmlNodeList m_xmlnodelistDynamicElements;
        protected ArrayList m_arrayListRowInfo;
        protected enumSQLType m_enumSQLType;
		/// <summary>
		/// Keyed by DataTable.TableName, with the same keys as m_hashtableRowsPrintedSoFar, which
		/// holds an int count per table.
		/// </summary>
		protected Hashtable m_hashtableDataTables;
		protected Hashtable m_hashtableParameterValues;
		protected Hashtable m_hashtableRowsPrintedSoFar;
		/// <summary>
		/// Holds pageNumber, totalPages, systemDate and systemTime. These take precedence over
		/// declared parameters of the same name.
		/// </summary>
		protected Hashtable m_hashtableSystemValues;
		/// <summary>
		/// Chart name to static node index, filled by getChartNames.
		/// </summary>
		protected Hashtable m_hashtableTheCharts;
		protected Hashtable m_hashtableTheColumns;
		protected ICustomPaint[] m_icustompaintDynamicObjects;
		protected ICustomPaint[] m_icustompaintStaticObjects;
        protected System.ComponentModel.Container components;
        protected System.ComponentModel.License m_designLicense;

        protected string m_stringDBConnectName;
        protected string m_stringEditor;
        protected string m_stringProductName;
        protected string m_stringPassword;                      //作成者のパスワード
        protected string m_stringSettingName;                   //設定情報名
        protected string m_stringSQLName;
        protected Parameters m_parametersDeclared;
        protected DateTime m_datetimeCreateDateTime;            //プログラム作成日時
        protected DateTime m_datetimeEditDateTime;              //プログラム最終修正日時
        /// <summary>
        /// Public, so it can be set to any DockStyle. The ButtonStyle property reduces every value
        /// other than Bottom to Right.
        /// </summary>
        public DockStyle mButtonStyle;                         //ボタンコントロールの配置ガイド
        /// <summary>
        /// Set only by the bool constructor. When true, PrepareStaticObjects is skipped at the
        /// start of printing.
        /// </summary>
        protected bool m_isDesignMode;
        #endregion

        #region XML用の付属クラス
        /// <summary>
        /// XMLから取得する際のページレイアウトのenum
        /// </summary>
		public enum LayoutType
		{
			Portrait,
			Landscape
        };
        /// <summary>
        /// XMLから取得する際のボタン配置ガイドのenum
        /// </summary>
        public enum enumButtonDockStyle
        {
            Bottom,
            Right
        };
        /// <summary>
        /// SQLのタイプのenum
        /// </summary>
        public enum enumSQLType
        {
            /// <summary>
            /// Chosen by resolveSQLMODE for any present SQLMODE value other than "Details".
            /// </summary>
            Easy,
            Details
        };
        #endregion
    }
}
