/*
 * Opens a modal property dialog for one designer element, picking the dialog by the simple name of
 * the element's runtime type. A caller supplies the element through the constructor or
 * CurrentObject, sets ConnectXMLFilePath first if the element may be a combo box, calls FormOpen,
 * then reads Result and CurrentObject. When the dialog returns OK, the dialog's CurrentObject
 * replaces the stored element; otherwise the stored element stays as it was.
 */
using System.Windows.Forms;

using jp.co.braravel.CyriVio;
using jp.co.braravel.CyriVioResultDesigner;

namespace jp.co.braravel.CyriVioDesigner
{
    public class PropertyObject
    {
        #region property

        object currentObject;

        /// <summary>
        /// Write-only path that FormOpen passes on only to the combo box dialog; it stays null
        /// unless the setter is used.
        /// </summary>
        string stringConnectXMLFilePath;

        /// <summary>
        /// Holds the outcome of the last dialog shown; it starts as Cancel, so Result reads Cancel
        /// until a dialog has returned.
        /// </summary>
        DialogResult dialogResult;

        public string ConnectXMLFilePath
        {
            set { stringConnectXMLFilePath = value; }
        }


        public object CurrentObject
        {
            get
            {
                return currentObject;
            }
            set
            {
                currentObject = value;
            }
        }

        public DialogResult Result
        {
            get
            {
                return dialogResult;
            }
        }

        #endregion



        #region public function

        /// <summary>
        /// Starts with no element and a Cancel result, so a FormOpen on an unmatched type leaves
        /// Result at Cancel.
        /// </summary>
        public PropertyObject()
        {
            dialogResult = DialogResult.Cancel;
            currentObject = null;
        }

        /// <summary>
        /// Runs the parameterless constructor first, so the Cancel default is kept while the
        /// element is stored.
        /// </summary>
        public PropertyObject(object currentObject)
            : this()
        {
            this.currentObject = currentObject;
        }




        /// <summary>
        /// Must be called with CurrentObject set, because a null element makes the GetType call
        /// fail before any dialog is shown.
        /// </summary>
        public void FormOpen()
        {

            // Matching uses the type's simple name without its namespace, so a subclass with its
            // own name falls to the default case.
            switch (currentObject.GetType().Name.ToString())
            {
                case "TextField":
                    {
                        TextField ssText = (TextField)currentObject;
                        PropertyText formSSText = new PropertyText();
                        formSSText.CurrentObject = ssText;
                        dialogResult = formSSText.ShowDialog();
                        if (dialogResult == DialogResult.OK)
                        {
                            currentObject = formSSText.CurrentObject;
                        }
                        break;
                    }
                case "LabelField":
                    {
                        LabelField ssLabel = (LabelField)currentObject;
                        PropertyLabel formSSLabel = new PropertyLabel();
                        formSSLabel.CurrentObject = ssLabel;
                        dialogResult = formSSLabel.ShowDialog();
                        if (dialogResult == DialogResult.OK)
                        {
                            currentObject = formSSLabel.CurrentObject;
                        }

                        break;
                    }
                case "ComboBoxField":
                    {
                        ComboBoxField ssComboBox = (ComboBoxField)currentObject;
                        PropertyComboBox formSSComboBox = new PropertyComboBox();
                        formSSComboBox.CurrentObject = ssComboBox;
                        // Only the combo box dialog receives the connection path.
                        formSSComboBox.ConnectXMLFilePath = stringConnectXMLFilePath;
                        dialogResult = formSSComboBox.ShowDialog();
                        if (dialogResult == DialogResult.OK)
                        {
                            currentObject = formSSComboBox.CurrentObject;
                        }
                        break;
                    }
                case  "CheckBoxField":
                    {
                        CheckBoxField ssCheckBox = (CheckBoxField)currentObject;

                        PropertyCheckBox formSSCheckBox = new PropertyCheckBox();
                        formSSCheckBox.CurrentObject = ssCheckBox;

                        dialogResult = formSSCheckBox.ShowDialog();
                        if (dialogResult == DialogResult.OK)
                        {
                            currentObject = formSSCheckBox.CurrentObject;
                        }

                        break;
                    }
                // A PelveVan element is edited in the paper property dialog.
                case "PelveVan":
                    {
                        PelveVan ssform = (PelveVan)currentObject;

                        PropertyPaper formPaper = new PropertyPaper();
                        formPaper.CurrentObject = ssform;
                        dialogResult = formPaper.ShowDialog();
                        if (dialogResult == DialogResult.OK)
                        {
                            currentObject = formPaper.CurrentObject;
                        }
                        break;
                    }
                // An unlisted type shows no dialog and leaves both the element and Result as they
                // were, which may be a result from an earlier call.
                default:
                    {
                        break;
                    }
            }

        }



        #endregion





    }
}
