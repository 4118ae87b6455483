/*
 * Windows Forms dialog for editing the paper settings of an SSXMLPrintDocument, which the caller
 * hands in through CurrentObject and which SettingName reads and writes through. It fills the four
 * margin text boxes by converting the values held in printerMargin at the DPI typed into the form.
 * It lets the user pick a background image file through openFileDialog. It then draws that image,
 * rotated and scaled, as a thumbnail in pictureBox_Thumbnail and copies the image's DPI into the
 * form. The constructor sets DialogResult to Cancel, so closing the dialog any way other than an
 * explicit accept reports Cancel.
 */
namespace jp.co.braravel.WeltaVioDesigner
{
	using System;
	using System.Drawing;
	using System.Collections;
	using System.ComponentModel;
	using System.Windows.Forms;

	using jp.co.braravel.WeltaVio;
	using jp.co.braravel.SSXMLCommon;
	using jp.co.braravel.SSErrorDialog;
	
	/// <summary>
	/// PropertyPaper の概要の説明です。
	/// </summary>
	public partial class PropertyPaper : System.Windows.Forms.Form
	{
		#region property definition

		/// <summary>
		/// Its text ("0", "90", "180" or "270") picks the rotation that commandViewThumbnail
		/// applies before it scales the image.
		/// </summary>
		private CustomComponent.CustomComboBox customComboBox_BackImageRotate;
		private Panel panel_BackImageSetting;
		private CustomComponent.CustomLabel customLabel14;
		private CheckBox checkBox_BackImagePrintCheck;
		private CheckBox checkBox_UseBackImage;
		private CustomComponent.CustomButton customButton_FilePath;
		private CustomComponent.CustomTextBox customTextBox_BackImageFilePath;
		private CustomComponent.CustomLabel customLabel8;
		private CustomComponent.CustomLabel customLabel12;
		private CustomComponent.CustomLabel customLabel10;
		/// <summary>
		/// commandViewThumbnail fills this box from the loaded image, and clears it when the file
		/// does not exist.
		/// </summary>
		private CustomComponent.CustomTextBox customTextBox_BackImageDPI;
		private CustomComponent.CustomLabel customLabel9;

		#endregion

		#region	property
		
		/// <summary>
		/// The print document the form edits; SettingName goes through it, so assign this first or
		/// SettingName throws NullReferenceException.
		/// </summary>
		public SSXMLPrintDocument CurrentObject
		{
			get
			{
				return this.printDocument;
			}
			set
			{
				this.printDocument = value;
			}
		}

		public string SettingName
		{
			get
			{
				return this.printDocument.SettingName;
			}
			set
			{
				this.printDocument.SettingName = value;
			}
		}
		#endregion

		#region	method

		/// <summary>
		/// Disposes the designer container only on an explicit Dispose (disposing true), not during
		/// finalization, then lets the base Form release its own resources.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if(components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region command action method
		/// <summary>
		/// An empty name gives a warning and false, otherwise a success message and true; any
		/// exception, including a null name reaching Length, is shown in the error-code dialog and
		/// gives false.
		/// </summary>
		private bool commandSave( string stringTableName )
		{
			try
			{
				//設定名の確認
				if( stringTableName.Length <= 0 )
				{
					SSMessageBox.Show("設定名が入力されていません。", "設定名未入力", MessageBoxButtons.OK, MessageBoxIcon.Warning);
					return false;
				}
				SSMessageBox.Show("保存を完了しました。", "保存成功", MessageBoxButtons.OK, MessageBoxIcon.Information);
				return true;
			}
			catch( System.Exception e )
			{
				Form_ErrorCodeDialog dialog = new Form_ErrorCodeDialog("ZCFM002-00001", this.Icon, e);
				dialog.ShowDialog();
				return false;
			}
		}

		private bool commandCreateNewDataSet( string stringTableName )
		{
			try
			{				
				return true;
			}
			catch
			{
				return false;
			}
		}

		private bool commandLoadData()
		{			
			try
			{				
				return true;
			}
			catch
			{
				return false;
			}
		}

		private bool commandSaveData( string stringTableName )
		{
			try
			{
				return true;
			}
			catch
			{
				return false;
			}
		}

		private bool commandLoad( string stringTableName )
		{
			try
			{		
				return true;
			}
			catch( System.Exception e )
			{
				Form_ErrorCodeDialog dialog = new Form_ErrorCodeDialog("ZCFM002-00002", this.Icon, e);
				dialog.ShowDialog();
				return false;
			}
		}

		/// <summary>
		/// Returns the chosen file's full path, or "" when the user cancels. FilterIndex is
		/// 1-based, so 1 preselects the TIFF filter, and RestoreDirectory puts the working
		/// directory back after the dialog closes.
		/// </summary>
		private string commandGetBackImageFilePath()
		{
			string stringPath = "";

			this.openFileDialog.InitialDirectory = "..\\..\\";
			this.openFileDialog.Filter = "TIFF files (*.tif)|*.tif|All files (*.*)|*.*" ;
			this.openFileDialog.FilterIndex = 1;
			this.openFileDialog.RestoreDirectory = true ;
					
			if(this.openFileDialog.ShowDialog() == DialogResult.OK)
			{
				stringPath = this.openFileDialog.FileName;
			}
			return stringPath;
		}

		/// <summary>
		/// Returns false and leaves the margin boxes untouched when the DPI box is empty. Otherwise
		/// it converts each of the four margins at that DPI. A non-numeric DPI makes int.Parse
		/// throw FormatException, which is not caught here, and printerMargin must already be set.
		/// </summary>
		private bool SetPrinterMargin()
		{
			if( this.customTextBox_ReportSettingDPI.Text.Length == 0 )
			{
				return false;
			}

			this.customTextBox_MerginTop.Text = PaperSettingData.TranceUnitSize(
				PaperSettingData.SizeUnit.pixcel, 
				int.Parse(this.customTextBox_ReportSettingDPI.Text),
				printerMargin.p_integerPrintMargin_Top).ToString();

			this.customTextBox_MerginBottom.Text = PaperSettingData.TranceUnitSize(
				PaperSettingData.SizeUnit.pixcel, 
				int.Parse(this.customTextBox_ReportSettingDPI.Text),
				printerMargin.p_integerPrintMargin_Bottom).ToString();

			this.customTextBox_MerginLeft.Text = PaperSettingData.TranceUnitSize(
				PaperSettingData.SizeUnit.pixcel, 
				int.Parse(this.customTextBox_ReportSettingDPI.Text),
				printerMargin.p_integerPrintMargin_Left).ToString();

			this.customTextBox_MerginRight.Text = PaperSettingData.TranceUnitSize(
				PaperSettingData.SizeUnit.pixcel, 
				int.Parse(this.customTextBox_ReportSettingDPI.Text),
				printerMargin.p_integerPrintMargin_Right).ToString();

			return true;
		}

		/// <summary>
		/// Walks depth-first, adding a folder's matching files before those of its subfolders.
		/// Errors from Directory.GetFiles or GetDirectories, such as a missing or denied folder,
		/// propagate to the caller.
		/// </summary>
		private void commandGetAllFiles( 
			string stringDirectory, 
			string stringSearchPattern, 
			ref System.Collections.ArrayList arraylistGetfiles )
		{
			// Directoryにある全てのファイル名を取得し、配列に格納
			string[] stringFiles = System.IO.Directory.GetFiles(
				stringDirectory, 
				stringSearchPattern );
			// 配列の内容をArrayListにコピー
			arraylistGetfiles.AddRange( stringFiles );

			// Directoryにある全てのディレクトリ情報を取得し、配列に格納
			string[] stringDirectories= System.IO.Directory.GetDirectories(
				stringDirectory);
			// 配列内のディレクトリ数だけ自分自身を繰り返して取得する
			foreach ( string stringDirName in stringDirectories ) 
			{
				// Each subfolder is searched with the same pattern and appends into the same list.
				commandGetAllFiles(
					stringDirName, 
					stringSearchPattern, 
					ref arraylistGetfiles );
			}
		}

		/// <summary>
		/// Returns true both after drawing and after hiding the thumbnail for a missing file; it
		/// returns false only when an exception occurs. For example, an empty path makes
		/// Substring(0, 1) throw, and the method returns false.
		/// </summary>
		private bool commandViewThumbnail( string stringFilePath )
		{
			try
			{

				// A path starting with "." is appended to a fixed data folder under the startup
				// path, so ".\a.tif" becomes that folder plus ".\a.tif".
				if( stringFilePath.Substring( 0, 1 ) == "." )
				{
					stringFilePath = 
						System.Windows.Forms.Application.StartupPath + 
						"\\DATA\\ちょうひょうくん\\帳票定義\\" + stringFilePath;
				}

				//一旦Imageを消去する
				this.pictureBox_Thumbnail.Refresh();

				if( System.IO.File.Exists( stringFilePath ) )
				{
					//	Imageの取得
					System.Drawing.Image image = 
						System.Drawing.Image.FromFile( 
							stringFilePath);

					//テンプレート画像の回転
					switch( customComboBox_BackImageRotate.Text )
					{
						case "0":
							image.RotateFlip(RotateFlipType.RotateNoneFlipNone);
							break;
						case "90":
							image.RotateFlip(RotateFlipType.Rotate90FlipNone);
							break;
						case "180":
							image.RotateFlip(RotateFlipType.Rotate180FlipNone);
							break;
						case "270":
							image.RotateFlip(RotateFlipType.Rotate270FlipNone);
							break;
						// Any other text, including an empty combo box, leaves the image
						// unrotated.
						default:
							image.RotateFlip(RotateFlipType.RotateNoneFlipNone);
							break;
					}

					//	Imageのリサイズ　(Graphic.DrawImage では Diaplayに合わせてリサイズされないため)
					System.Drawing.SizeF sizeSource = 
						new SizeF(
							image.Width / image.HorizontalResolution, 
							image.Height / image.VerticalResolution);
					// sizeSource is the image size in inches (pixels divided by DPI), taken after
					// rotation, so 90 and 270 swap width and height. offset is the one factor that
					// fits it into the box while keeping the aspect ratio. For example, an 8.27 x
					// 11.69 inch page in a 200 x 300 box gives min(24.18, 25.66) = 24.18, so it is
					// drawn 200 x 282.7.
					float offset = 
						System.Math.Min(
							this.pictureBox_Thumbnail.Width  / sizeSource.Width ,
							this.pictureBox_Thumbnail.Height / sizeSource.Height);

					sizeSource.Width  *= offset;
					sizeSource.Height *= offset;

					//	Imageの描画領域の取得
					System.Drawing.Bitmap bitmapThumbnail = new System.Drawing.Bitmap(
						System.Math.Max( 1, this.pictureBox_Thumbnail.Width ),
						System.Math.Max( 1, this.pictureBox_Thumbnail.Height ) );
					// The bitmap is at least 1 x 1 because Bitmap rejects zero sizes. The image is
					// drawn at the origin, so the thumbnail sits top-left and any unused area
					// stays blank.
					Graphics g = System.Drawing.Graphics.FromImage( bitmapThumbnail );
					g.ResetTransform();

					//	描画ポイントの設定と描画
					g.DrawImage(
						image, 
						0f, 
						0f, 
						sizeSource.Width, 
						sizeSource.Height );

					// Graphics.FromImage throws for some pixel formats, such as indexed ones. The
					// empty catch then leaves the DPI box as it was instead of failing the whole
					// preview.
					try
					{
						Graphics gt = System.Drawing.Graphics.FromImage( image );
						this.customTextBox_BackImageDPI.Text = gt.DpiX.ToString();
						gt.Dispose();
					}
					catch
					{
					}

					image.Dispose();
					g.Dispose();
					// The old picture is disposed only after the new bitmap is assigned, so the
					// picture box never shows an image that has already been disposed.
					System.Drawing.Image imageOld = this.pictureBox_Thumbnail.Image;
					this.pictureBox_Thumbnail.Image = bitmapThumbnail;
					if( imageOld != null )
					{
						imageOld.Dispose();
					}
					this.pictureBox_Thumbnail.Visible = true;
					return true;
				}
				
				// Missing file: hide the preview and clear the DPI rather than keep values from an
				// earlier image.
				this.pictureBox_Thumbnail.Visible = false;
				this.customTextBox_BackImageDPI.Text = "";
				return true;

			}
			catch
			{
				return false;
			}
		}

		private void commandGetSettingName()
		{

		}		
		#endregion
		#endregion
		
		#region Windows Form 
		
		private CustomComponent.CustomTextBox customTextBox_MerginBottom;
		private CustomComponent.CustomLabel customLabel19;
		private CustomComponent.CustomTextBox customTextBox_MerginTop;
		private CustomComponent.CustomLabel customLabel20;
		private CustomComponent.CustomLabel customLabel21;
		private CustomComponent.CustomTextBox customTextBox_MerginLeft;
		private CustomComponent.CustomLabel customLabel22;
		private CustomComponent.CustomTextBox customTextBox_MerginRight;
		private CustomComponent.CustomLabel customLabel23;
		private CustomComponent.CustomComboBox customComboBox_Printers;
		private CustomComponent.CustomButton customButton_GetMargin;
		private CustomComponent.CustomTextBox customTextBox_PrinterInfo;
		private System.Data.DataSet Dataset_ConnectBaseInfo1;
		private SSXMLPrintDocument printDocument;		
		/// <summary>
		/// Holds the margins that SetPrinterMargin converts for display; it must be assigned before
		/// that method runs.
		/// </summary>
		private SSXMLCommon.PrinterMargin printerMargin;
		private System.Windows.Forms.Panel panel_Thumbnail;
		private System.Windows.Forms.TabControl tabControl1;
		private System.Windows.Forms.TabPage tabPage_ReportSetting;
		private System.Windows.Forms.PictureBox pictureBox_Thumbnail;
		private System.Windows.Forms.Panel panel_Setting;
		private System.Windows.Forms.Panel panel_PaperSetting;
		private CustomComponent.CustomLabel customLabel18;
		private CustomComponent.CustomTextBox customTextBox_GridHeight;
		private CustomComponent.CustomLabel customLabel17;
		private CustomComponent.CustomTextBox customTextBox_GridWidth;
		private CustomComponent.CustomLabel customLabel15;
		private CheckBox checkBox_UseGrid;
		private TabPage tabPage_ConnectSetting;
		private CustomComponent.CustomLabel customLabel16;
		private CustomComponent.CustomButton customButton_Cancel;
		private CustomComponent.CustomButton customButton_OK;
		private System.Windows.Forms.Panel panel_Button;
		private System.Windows.Forms.Panel panel1;
		private System.Windows.Forms.RadioButton radioButton_Hrizontal;
		private System.Windows.Forms.RadioButton radioButton_Vertical;
		private CustomComponent.CustomLabel customLabel13;
		private CustomComponent.CustomLabel customLabel11;
		private CustomComponent.CustomLabel customLabel6;
		private CustomComponent.CustomTextBox customTextBox_ReportSettingDPI;
		private CustomComponent.CustomLabel customLabel5;
		private CustomComponent.CustomComboBox customComboBox_ReportSettingUnit;
		private CustomComponent.CustomLabel customLabel4;
		private CustomComponent.CustomTextBox customTextBox_ReportSettingHeight;
		private CustomComponent.CustomLabel customLabel3;
		private CustomComponent.CustomTextBox customTextBox_ReportSetitngWidth;
		private CustomComponent.CustomLabel customLabel2;
		private CustomComponent.CustomComboBox customComboBox_ReportSettingPaperName;
		private CustomComponent.CustomLabel customLabel1;
		private CustomComponent.CustomTextBox customTextBox_SettingName;
		private CustomComponent.CustomLabel customLabel7;
		private ToolTip toolTip;
		private OpenFileDialog openFileDialog;
		private TabPage tabPage_MerginSetting;
		private CustomComponent.CustomButton customButton_DBConnectDelete;
		private CustomComponent.CustomButton customButton_DBConnectEdit;
		private CustomComponent.CustomButton customButton_DBConnectNew;
		private CustomComponent.CustomTextBox customTextBox_SelectedConnectName;
		private CustomComponent.CustomLabel customLabel24;
		private CustomComponent.CustomTextBox customTextBox_SelectedSQLName;
		private ListView listView_ConnectInfo;
		private ColumnHeader columnHeader_ConnectName;
		private ColumnHeader columnHeader_ConnectType;
		private ListView listView_SQL;
		private ColumnHeader columnHeader_SQLName;
		private ColumnHeader columnHeader_SQLString;
		private CustomComponent.CustomLabel customLabel25;
		private CustomComponent.CustomLabel customLabel26;
		private CustomComponent.CustomTextBox customTextBox_PassWord;
		private CustomComponent.CustomTextBox customTextBox_Editor;
		private string stringConnectType = "";

		/// <summary>
		/// DialogResult is set after InitializeComponent, so the dialog reports Cancel unless a
		/// later handler sets another result.
		/// </summary>
		public PropertyPaper()
		{
			// この呼び出しは、Windows フォーム デザイナで必要です。
			InitializeComponent();

			//初期設定ではキャンセルの値を確保しておく
			this.DialogResult = DialogResult.Cancel;
		}
		private DBConnectDefineArray dbConnectDefineArray = new DBConnectDefineArray();
		private Dataset_ConnectInfo DataSet_DBConnectInfo = new Dataset_ConnectInfo();
		private System.ComponentModel.IContainer components;

		#endregion


	}
}
