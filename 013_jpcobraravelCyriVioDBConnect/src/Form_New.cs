/*
 * Windows Forms dialog handlers: clicking the Oracle grid copies the current row's first three
 * columns into the data source, user ID and password boxes, and the workgroup search button fills
 * a path box from a file dialog when the MDB option is selected.
 */
namespace jp.co.braravel.CyriVioDBConnect
{
    using jp.co.braravel.CustomComponent;
    using jp.co.braravel.CustomComponent.Database;
    using jp.co.braravel.CustomComponent.Namapae;
    using jp.co.braravel.Plugin.IF.DB;
    using jp.co.braravel.SSLicenseProvider;
    using jp.co.braravel.SSXMLCommon;
    using jp.co.braravel.VBUtil;
    using Microsoft.VisualBasic;
    using System;
    using System.Data;
    using System.Windows.Forms;

    public partial class Form_New : Form
    {

        public enum enumEditType : int
        {
            TyouhyouKun = 0,
            KensakuKun = 1
        }

        private void DataGrid_OracleList_Click(object sender, EventArgs e)
        {
            try
            {
                BindingManagerBase bindingMng;
                // The binding manager for the grid's own source and member tracks its current
                // position, so the copied row is the one currently selected.
                bindingMng = this.DataGrid_OracleList.BindingContext[this.DataGrid_OracleList.DataSource, this.DataGrid_OracleList.DataMember];
                // If the current item is not a DataRowView, the exception goes to the catch.
                DataRowView viewRow = (DataRowView)bindingMng.Current;
                DataRow row = viewRow.Row;
                // Columns are read by position: 0, 1, 2.
                this.CustomTextBox_OracleDataSourceName.Text = row[0].ToString();
                this.CustomTextBox_OracleUserID.Text = row[1].ToString();
                this.CustomTextBox_OraclePassword.Text = row[2].ToString();
            }
            catch (Exception ex)
            {
                // Boxes already filled before a failure keep their new text.
                var oe = new OutputError(ex, "");
            }
        }

        private void CustomButton_MDBWorkGroupFilePathSearch_Click(object sender, EventArgs e)
        {
            if (this.RadioButton_MDB.Checked)
            {
                if (this.OpenFileDialog_MDBWorkGroup.ShowDialog() == DialogResult.OK)
                {
                    // Cancelling the dialog leaves the existing path unchanged.
                    this.CustomTextBox_MDBWorkGroupFilePath.Text = this.OpenFileDialog_MDBWorkGroup.FileName;
                }
            }
        }

        private void DataGrid_MDBList_ChangeUICues(object sender, UICuesEventArgs e)
        {
        }
    }
}
