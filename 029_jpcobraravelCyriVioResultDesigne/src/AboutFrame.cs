/*
 * An About dialog that shows a title, a version label and a link. The constructor builds the
 * designer controls, then swaps each control's font family for the Gothic font from the shared
 * font singleton, then applies form and control colours from a colour-settings object. On load,
 * the version label is overwritten with the application's product version, and clicking the link
 * passes its text to Process.Start.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

namespace jp.co.braravel.CyriVioResultDesigner
{
	public class AboutFrame : System.Windows.Forms.Form
	{
		private System.Windows.Forms.Label lblProducetTitle;
		private System.Windows.Forms.Label lblProductVersion;
		private System.Windows.Forms.LinkLabel linkHomePage;
		private System.ComponentModel.Container components = null;
		public AboutFrame()
		{
			InitializeComponent();

			// Must follow InitializeComponent, since the font walk needs the controls to exist.
			SetFontInfo();
			FormColorSettings.FormColorSetting M_colorset = new FormColorSettings.FormColorSetting();
			this.BackColor = M_colorset.GetFormBackColor();
			this.ForeColor = M_colorset.GetFormForeColor();

			// Only direct children are recoloured; each is copied to a local because a foreach
			// variable can't be passed by ref.
			foreach (System.Windows.Forms.Control M_Control in this.Controls)
			{
				System.Windows.Forms.Control colorTarget = M_Control;
				M_colorset.SetControlColor(ref colorTarget);
			}
		}
		private void SetFontInfo()
		{
			KibanSystemCommon.KibanFont M_kifont = KibanSystemCommon.KibanFont.GetInstance();
			System.Windows.Forms.Control tmp1 = this;
			SetControlFontInfo(ref tmp1, M_kifont.GetGothicFont());
		}
		private void SetControlFontInfo(ref System.Windows.Forms.Control ControlFontSet, string stringFontName)
		{
			foreach (System.Windows.Forms.Control P_Control in ControlFontSet.Controls)
			{
				// Containers are recursed into and keep their own font; every other control gets a
				// new font.
				if (P_Control is System.Windows.Forms.Panel || P_Control is UserControl_ColorSet || P_Control is System.Windows.Forms.TabControl || P_Control is System.Windows.Forms.TabPage)
				{
					System.Windows.Forms.Control childContainer = P_Control;
					SetControlFontInfo(ref childContainer, stringFontName);
				}
				else
				{
					// Size, style and unit are kept, so an 8.25pt regular label stays 8.25pt
					// regular in the new family.
					P_Control.Font = new System.Drawing.Font(stringFontName, P_Control.Font.Size, P_Control.Font.Style, P_Control.Font.Unit);
				}
			}
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if(disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}
		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(AboutFrame));
			this.lblProducetTitle = new System.Windows.Forms.Label();
			this.lblProductVersion = new System.Windows.Forms.Label();
			this.linkHomePage = new System.Windows.Forms.LinkLabel();
			this.SuspendLayout();
			// 
			// lblProducetTitle
			// 
			this.lblProducetTitle.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblProducetTitle.Location = new System.Drawing.Point(32, 28);
			this.lblProducetTitle.Name = "lblProducetTitle";
			this.lblProducetTitle.Size = new System.Drawing.Size(224, 15);
			this.lblProducetTitle.TabIndex = 4;
			this.lblProducetTitle.Text = "けんさくくん単票表示デザインモジュール";
			this.lblProducetTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// lblProductVersion
			// 
			this.lblProductVersion.Location = new System.Drawing.Point(76, 48);
			this.lblProductVersion.Name = "lblProductVersion";
			this.lblProductVersion.Size = new System.Drawing.Size(132, 15);
			this.lblProductVersion.TabIndex = 5;
			this.lblProductVersion.Text = "1.0製品版";
			this.lblProductVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// linkHomePage
			// 
			this.linkHomePage.Location = new System.Drawing.Point(4, 92);
			this.linkHomePage.Name = "linkHomePage";
			this.linkHomePage.Size = new System.Drawing.Size(272, 14);
			this.linkHomePage.TabIndex = 6;
			this.linkHomePage.TabStop = true;
			this.linkHomePage.Text = "http://www.vendor-home.example";
			this.linkHomePage.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.linkHomePage_LinkClicked);
			// 
			// AboutFrame
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.ClientSize = new System.Drawing.Size(282, 109);
			this.Controls.Add(this.linkHomePage);
			this.Controls.Add(this.lblProductVersion);
			this.Controls.Add(this.lblProducetTitle);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "AboutFrame";
			this.ShowInTaskbar = false;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "About";
			this.Load += new System.EventHandler(this.AboutFrame_Load);
			this.ResumeLayout(false);

		}
		#endregion

		private void AboutFrame_Load(object sender, System.EventArgs e)
		{
			// Replaces the designer's fixed text with "v " plus the runtime version.
			lblProductVersion.Text = "v " + this.ProductVersion; 
		}

		private void linkHomePage_LinkClicked(object sender, System.Windows.Forms.LinkLabelLinkClickedEventArgs e)
		{
			// The displayed text is also the target, so editing the label changes what opens.
			System.Diagnostics.Process.Start(linkHomePage.Text);
		}
	}
}
