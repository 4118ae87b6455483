// Stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine), which can't be had here.
// Only the members 008 Form_SSLicenseFalseInfo calls: SetDataSource and PrintToPrinter. The report prints
// column 0 of the data source's first table, one line per row, to the default printer.
using System.Data;
using System.Drawing;
using System.Drawing.Printing;

namespace CrystalDecisions.CrystalReports.Engine
{
	public class ReportDocument
	{
		protected DataSet m_dataSource;

		public void SetDataSource(object dataSet)
		{
			m_dataSource = (DataSet)dataSet;
		}

		/// <summary>startPageN and endPageN 0 print every page.</summary>
		public void PrintToPrinter(int nCopies, bool collated, int startPageN, int endPageN)
		{
			string text = "";
			foreach (DataRow row in m_dataSource.Tables[0].Rows)
			{
				text += row[0] + "\n";
			}
			using (PrintDocument document = new PrintDocument())
			using (Font font = new Font(FontFamily.GenericMonospace, 10f))
			{
				document.DocumentName = GetType().Name;
				document.PrinterSettings.Copies = (short)nCopies;
				document.PrinterSettings.Collate = collated;
				document.PrintPage += (sender, e) =>
				{
					e.Graphics.DrawString(text, font, Brushes.Black, e.MarginBounds);
				};
				document.Print();
			}
		}
	}

	public class ReportClass : ReportDocument
	{
	}
}

/// <summary>Stand-in for 008's licence report (its layout file can't be had): prints the licence text.</summary>
public class CrystalReport_LicenseReport : CrystalDecisions.CrystalReports.Engine.ReportClass
{
}
