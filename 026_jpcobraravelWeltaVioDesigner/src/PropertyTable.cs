/*
 * A dialog with OK and Cancel buttons that holds a TextField handed in and read back through
 * CurrentObject. The constructor presets the dialog result to Cancel. Cancel closes with Cancel.
 * OK closes with OK only when SaveInputData returns true.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace jp.co.braravel.WeltaVioDesigner
{
	/// <summary>
	/// Summary description for PropertyTable.
	/// </summary>
	public class PropertyTable : System.Windows.Forms.Form
	{
		private jp.co.braravel.WeltaVio.TextField textField;
		private jp.co.braravel.CustomComponent.CustomButton customButton_Cancel;
		private jp.co.braravel.CustomComponent.CustomButton customButton_OK;
		/// <summary>
		/// Swaps only the stored reference; nothing here copies values into or out of the form's
		/// controls.
		/// </summary>
		public jp.co.braravel.WeltaVio.TextField CurrentObject
		{
			get { return this.textField; }
			set { this.textField = value; }
		}
		private System.ComponentModel.Container components = null;
		public PropertyTable()
		{		
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		
			// Preset so that a close without OK reports Cancel.
			this.DialogResult = DialogResult.Cancel;
		}

		/// <summary>
		/// Clean up any resources being used.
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
		
		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(PropertyTable));
			this.customButton_Cancel = new jp.co.braravel.CustomComponent.CustomButton();
			this.customButton_OK = new jp.co.braravel.CustomComponent.CustomButton();
			this.SuspendLayout();
			// 
			// customButton_Cancel
			// 
			this.customButton_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.customButton_Cancel.Font = new System.Drawing.Font("ＦＡ ゴシック", 9f);
			this.customButton_Cancel.ForcusedRect = true;
			this.customButton_Cancel.ForcusedRectBackColor = System.Drawing.Color.Transparent;
			this.customButton_Cancel.ForcusedRectColor = System.Drawing.Color.Red;
			this.customButton_Cancel.ForcusedRectWidth = 2;
			this.customButton_Cancel.Location = new System.Drawing.Point(476, 332);
			this.customButton_Cancel.MouseHoverOffColor = System.Drawing.SystemColors.Control;
			this.customButton_Cancel.MouseHoverOnColor = System.Drawing.SystemColors.Control;
			this.customButton_Cancel.Name = "customButton_Cancel";
			this.customButton_Cancel.Size = new System.Drawing.Size(88, 23);
			this.customButton_Cancel.TabIndex = 0;
			this.customButton_Cancel.Text = "キャンセル";
			this.customButton_Cancel.Click += new System.EventHandler(this.customButton_Cancel_Click);
			// 
			// customButton_OK
			// 
			this.customButton_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.customButton_OK.Font = new System.Drawing.Font("ＦＡ ゴシック", 9f);
			this.customButton_OK.ForcusedRect = true;
			this.customButton_OK.ForcusedRectBackColor = System.Drawing.Color.Transparent;
			this.customButton_OK.ForcusedRectColor = System.Drawing.Color.Red;
			this.customButton_OK.ForcusedRectWidth = 2;
			this.customButton_OK.Location = new System.Drawing.Point(384, 332);
			this.customButton_OK.MouseHoverOffColor = System.Drawing.SystemColors.Control;
			this.customButton_OK.MouseHoverOnColor = System.Drawing.SystemColors.Control;
			this.customButton_OK.Name = "customButton_OK";
			this.customButton_OK.Size = new System.Drawing.Size(88, 23);
			this.customButton_OK.TabIndex = 1;
			this.customButton_OK.Text = "ＯＫ";
			this.customButton_OK.Click += new System.EventHandler(this.customButton_OK_Click);
			// 
			// PropertyTable
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.ClientSize = new System.Drawing.Size(574, 363);
			this.Controls.Add(this.customButton_OK);
			this.Controls.Add(this.customButton_Cancel);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "PropertyTable";
			this.ShowInTaskbar = false;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Textプロパティ";
			this.ResumeLayout(false);
		}
		#endregion
		/// <summary>
		/// 入力データを保存するメソッド
		/// </summary>
		/// <returns>正常かどうか</returns>
		private bool SaveInputData()
		{
			// Always returns true, so OK always closes the dialog.
			return true;
		}

		private void customButton_Cancel_Click(object sender, System.EventArgs e)
		{
			this.DialogResult = DialogResult.Cancel;
			this.Close();
		}

		private void customButton_OK_Click(object sender, System.EventArgs e)
		{
			// When saving reports failure, the dialog stays open with its input intact.
			if (this.SaveInputData())
			{
				this.DialogResult = DialogResult.OK;
				this.Close();
			}
		}
	}
}
