/*
 * An image object built on Rect. It adds an image path and the LocalCopy and Stretch flags, and
 * writes them as extra attributes of Rect's element. On paint it draws the image in the zoomed
 * region, stretched or at its own size clipped to the region. It then calls Rect.Paint, whose
 * border and any non-transparent background are drawn over the image.
 */
using System;
using System.Drawing;
using System.IO;
using System.Xml;
using System.ComponentModel;

namespace jp.co.braravel.WeltaVio
{
	/// <summary>
	/// 画像オブジェクトを表します。枠線は矩形と同じに描かれます。
	/// </summary>
	public class PictureBox : Rect
	{
		#region 内部メンバ変数
		private string mImageFile = "";
		private bool mLocalCopy;
		private bool mStretch;
		#endregion
		/// <summary>
		/// 画像ファイルのパス
		/// </summary>
		[CategoryAttribute("表示設定"), DescriptionAttribute("画像ファイルのパス")]
		public string ImageFile
		{
			get { return mImageFile; }
			set { mImageFile = value; }
		}
		/// <summary>
		/// 画像をローカルにコピーするかどうか
		/// </summary>
		[CategoryAttribute("表示設定"), DescriptionAttribute("ローカルコピー")]
		public bool LocalCopy
		{
			get { return mLocalCopy; }
			set { mLocalCopy = value; }
		}
		/// <summary>
		/// 画像を枠へ合わせるかどうか
		/// </summary>
		[CategoryAttribute("表示設定"), DescriptionAttribute("画像を枠へ合わせる")]
		public bool Stretch
		{
			get { return mStretch; }
			set { mStretch = value; }
		}
		/// <summary>
		/// 画像の属性を書き出します。
		/// </summary>
		protected override void WriteImageAttributes(XmlTextWriter CurrentWriter)
		{
			CurrentWriter.WriteAttributeString("ImageFile", this.mImageFile);
			CurrentWriter.WriteAttributeString("LocalCopy", this.mLocalCopy.ToString());
			CurrentWriter.WriteAttributeString("Stretch", this.mStretch.ToString());
		}
		/// <summary>
		/// XmlNodeから設定をよみこみます。
		/// </summary>
		public override void LoadFromXMLNode(XmlNode CurrentNode)
		{
			base.LoadFromXMLNode(CurrentNode);
			if (CurrentNode.Attributes["ImageFile"] != null)
				this.mImageFile = CurrentNode.Attributes["ImageFile"].Value;
			if (CurrentNode.Attributes["LocalCopy"] != null)
				this.mLocalCopy = Convert.ToBoolean(CurrentNode.Attributes["LocalCopy"].Value);
			if (CurrentNode.Attributes["Stretch"] != null)
				this.mStretch = Convert.ToBoolean(CurrentNode.Attributes["Stretch"].Value);
		}
		/// <summary>
		/// 画像を描き、その上に枠線を描きます。画像ファイルがなければ枠線だけです。
		/// </summary>
		public override void Paint(Graphics g, int intZoom)
		{
			this.SnapToGrid();
			Rectangle rect = Zoom(this.region, intZoom);
			// A missing or empty path skips the image; an existing file that is not an image makes
			// Image.FromFile throw out of Paint.
			if (File.Exists(this.mImageFile))
			{
				// Disposing the image after drawing releases the file that Image.FromFile keeps
				// open.
				using (Image image = Image.FromFile(this.mImageFile))
				{
					if (this.mStretch)
					{
						g.DrawImage(image, rect);
					}
					else
					{
						// 元の大きさで描き、枠からはみ出す部分は切り取ります。
						Region clip = g.Clip;
						g.SetClip(rect);
						// The unstretched size follows the zoom: a 400×300 image at zoom 50 is
						// drawn 200×150 from the region's top-left corner.
						g.DrawImage(image, rect.X, rect.Y, image.Width * intZoom / 100f, image.Height * intZoom / 100f);
						// Restores the caller's clip so later objects are not cut to this region.
						g.Clip = clip;
					}
				}
			}
			base.Paint(g, intZoom);
		}
	}
}
