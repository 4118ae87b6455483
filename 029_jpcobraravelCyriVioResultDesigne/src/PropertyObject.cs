/*
 * Keeps one object to edit and a dialog result that starts as Cancel. FormOpen picks a modal
 * property dialog from the object's runtime type name: text, label or paper. It passes the object
 * to that dialog and, on OK, takes back the dialog's CurrentObject. Callers read CurrentObject and
 * Result after FormOpen returns.
 */
using System.Windows.Forms;
using jp.co.braravel.CyriVio;
using jp.co.braravel.CyriVioDesigner;

namespace jp.co.braravel.CyriVioResultDesigner
{
    /// <summary>
    /// プロパティウィンドウ制御クラス
    /// </summary>
    public class PropertyObject
    {
        /// <summary>
        /// プロパティに表示したいオブジェクト
        /// </summary>
        private object currentObject;

        /// <summary>
        /// プロパティに表示したいオブジェクトを設定& 取得する
        /// </summary>
        public object CurrentObject
        {
            set
            {
                // Replacing the object leaves Result as it was, so a Result from an earlier
                // FormOpen stays readable after a new object is set.
                currentObject = value;
            }
            get
            {
                return currentObject;
            }
        }

        /// <summary>
        /// ダイアログの戻り値
        /// </summary>
        private DialogResult dialogResult;

        /// <summary>
        /// ダイアログの戻り値を取得する
        /// </summary>
        public DialogResult Result
        {
            get
            {
                return this.dialogResult;
            }
        }

        /// <summary>
        /// デフォルトコンストラクタ
        /// </summary>
        public PropertyObject()
        {
            // Cancel is the starting value, so Result reads Cancel before any dialog has been
            // shown.
            this.dialogResult = DialogResult.Cancel;
            this.currentObject = null;
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="currentObject">プロパティに表示したいオブジェクト</param>
        public PropertyObject(object currentObject)
            : this()
        {
            // The chained default constructor runs first, so Result is already Cancel when the
            // object is stored here.
            this.currentObject = currentObject;
        }

        /// <summary>
        /// 現在のプロパティウィンドウ制御クラスに設定されているオブジェクトのプロパティを表示する
        /// </summary>
        public void FormOpen()
        {
            // Only the simple class name is compared, without namespace, so a subclass with
            // another name matches no case; for any unmatched name no dialog opens and Result
            // keeps its previous value. A null object throws here from GetType.
            switch (this.currentObject.GetType().Name.ToString())
            {
                 case "TextField":
                    // データ型を表示する先にキャスト
                    TextField textField = (TextField)this.currentObject;

                    PropertyText propertyTextField = new PropertyText();

                    // プロパティウィンドウに表示したい対象を設定する
                    propertyTextField.CurrentObject = textField;

                    // ShowDialog blocks until the form closes and returns how it was closed.
                    this.dialogResult = propertyTextField.ShowDialog();

                    // OKボタンが押されていたらー
                    if (this.dialogResult == DialogResult.OK)
                    {
                        // オブジェクトを更新
                        this.currentObject = propertyTextField.CurrentObject;
                    }
                    break;
                // Same steps as the text case, but with the label property form.
                case "LabelField":
                    // データ型を表示する先にキャスト
                    LabelField labelField = (LabelField)this.currentObject;

                    // ラベルプロパティフォームのインスタンス作成
                    PropertyLabel propertyLabelField = new PropertyLabel();

                    // プロパティウィンドウに表示したい対象を設定する
                    propertyLabelField.CurrentObject = labelField;

                    this.dialogResult = propertyLabelField.ShowDialog();

                    // OKボタンが押されていたらー
                    if (this.dialogResult == DialogResult.OK)
                    {
                        // オブジェクトを更新
                        this.currentObject = propertyLabelField.CurrentObject;
                    }
                    break;
                // Same steps again, with the paper property form for a PelveVan.
                case "PelveVan":
                    //** 用紙プロパティ **//
                    // データ型を表示する先にキャスト
                    PelveVan pelveVan = (PelveVan)this.currentObject;

                    PropertyPaper propertyPaper = new PropertyPaper();

                    // プロパティウィンドウに表示したい対象を設定する
                    propertyPaper.CurrentObject = pelveVan;

                    this.dialogResult = propertyPaper.ShowDialog();

                    // OKボタンが押されていたらー
                    if (this.dialogResult == DialogResult.OK)
                    {
                        // オブジェクトを更新
                        this.currentObject = propertyPaper.CurrentObject;
                    }
                    // After a dialog closes with anything other than OK, the original object is
                    // kept and only Result changes.
                    break;
            }
        }
    }
}
