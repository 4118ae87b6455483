/*
 * Opens the property dialog that matches the runtime type of a held object and keeps the dialog's
 * outcome. A caller sets the object, through the constructor or CurrentObject, then calls FormOpen
 * and reads Result and CurrentObject. Only an OK result replaces the held object with the one the
 * dialog returns.
 */
using System;
using System.Windows.Forms;
using jp.co.braravel.WeltaVio;

namespace jp.co.braravel.WeltaVioDesigner
{
	public class PropertyObject
	{
		/// <summary>
		/// FormOpen reads this without a null check, so it must be set first; if it is null,
		/// FormOpen throws NullReferenceException.
		/// </summary>
		private Object currentObject;
		private DialogResult dialogResult;

		///@brief 現在の設定Object
		public Object CurrentObject
		{
			set { currentObject = value; }
			get { return currentObject; }
		}

		///@brief プロパティ設定結果
		public DialogResult Result
		{
			get { return dialogResult; }
		}

		///@brief コンストラクタ
		public PropertyObject()
		{
			// Result stays Cancel unless a dialog is shown, so an unmatched type reports Cancel.
			dialogResult = DialogResult.Cancel;
			currentObject = null;
		}

		///@brief コンストラクタ
		///@param 現在の設定Object
		public PropertyObject(Object currentObject) : this() { this.currentObject = currentObject; }

		///@brief ShowDialog
		public void FormOpen()
		{
			while(true)
			{
				// Matching uses the simple type name, without namespace, so a subclass with a
				// different name matches no case.
				switch(this.currentObject.GetType().Name.ToString())
				{
					case "TextField":
						TextField tf = (TextField)currentObject;
						PropertyText pt = new PropertyText();
						pt.CurrentObject = tf;
						dialogResult = pt.ShowDialog();
						// On any other result the original reference is kept.
						if(dialogResult == DialogResult.OK) currentObject = pt.CurrentObject;
						return;
					case "DBTextField":
						DBTextField dbtf = (DBTextField)currentObject;
						PropertyDBText pdt = new PropertyDBText();
						pdt.CurrentObject = dbtf;
						dialogResult = pdt.ShowDialog();
						if(dialogResult == DialogResult.OK) currentObject = pdt.CurrentObject;
						return;
					case "Line":
						Line l = (Line)currentObject;
						PropertyLine pl = new PropertyLine();
						pl.CurrentObject = l;
						dialogResult = pl.ShowDialog();
						if(dialogResult == DialogResult.OK) currentObject = pl.CurrentObject;
						return;
					case "DBLine":
						DBLine dbl = (DBLine)currentObject;
						PropertyDBLine pdl = new PropertyDBLine();
						pdl.CurrentObject = dbl;
						dialogResult = pdl.ShowDialog();
						if(dialogResult == DialogResult.OK) currentObject = pdl.CurrentObject;
						return;
					case "Rect":
						Rect r = (Rect)currentObject;
						PropertyRect pr = new PropertyRect();
						pr.CurrentObject = r;
						dialogResult = pr.ShowDialog();
						if(dialogResult == DialogResult.OK) currentObject = pr.CurrentObject;
						return;
					case "DBRect":
						DBRect dbr = (DBRect)currentObject;
						PropertyDBRect pdr = new PropertyDBRect();
						pdr.CurrentObject = dbr;
						dialogResult = pdr.ShowDialog();
						if(dialogResult == DialogResult.OK) currentObject = pdr.CurrentObject;
						return;
					case "PictureBox":
						// Qualified because System.Windows.Forms also has a PictureBox and both
						// namespaces are imported.
						WeltaVio.PictureBox pb = (WeltaVio.PictureBox)currentObject;
						PropertyPicture pp = new PropertyPicture();
						pp.CurrentObject = pb;
						dialogResult = pp.ShowDialog();
						if (dialogResult == DialogResult.OK) currentObject = pp.CurrentObject;
						return;
					case "SSXMLPrintDocument":
						SSXMLPrintDocument p = (SSXMLPrintDocument)currentObject;
						PropertyPaper pper = new PropertyPaper();
						pper.CurrentObject = p;
						dialogResult = pper.ShowDialog();
						if(dialogResult == DialogResult.OK) currentObject = pper.CurrentObject;
						return;
				}
				// The loop body runs once: every case returns, and an unmatched name breaks out
				// with the object unchanged.
				break;
			}
		}
	}
}
