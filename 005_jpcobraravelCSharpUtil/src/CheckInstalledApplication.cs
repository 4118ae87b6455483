/*
 * Checks whether an application is registered by trying to open its name as a subkey of
 * HKEY_CLASSES_ROOT; a key that opens counts as installed, and a missing one as not installed.
 * IsExcelInstalled uses the fixed name "Excel.Application", and IsApplicationInstalled takes any
 * name. The class keeps no state, so the two methods can be called in any order. Any exception
 * from registry access is rethrown to the caller rather than turned into false.
 */
using System;

namespace jp.co.braravel.CSharpUtil
{
	/// <summary>
	/// CheckInstalledApplication の概要の説明です。
	/// Excelがシステムにインストールされているかどうかを調べるエントリポイントを提供するクラスです。
	/// また、その他のアプリケーションに関してもインストールされているかを調べることが出来ます。
	/// </summary>
	public class CheckInstalledApplication
	{
		public CheckInstalledApplication()
		{
		}

		/// <summary>
		/// Excelがシステムにインストールされているかどうかをチェックします。
		/// </summary>
		/// <returns>true:Excelがインストールされている
		///          false:Excelがインストールされていない</returns>
		public bool IsExcelInstalled()
		{
			// Excelがシステムにインストールされているかどうかのチェックをします。

			try
			{
				Microsoft.Win32.RegistryKey regKeyClassesRoot = Microsoft.Win32.Registry.ClassesRoot;

				// OpenSubKey returns null when the subkey does not exist, and that null is the
				// only "not installed" signal.
				Microsoft.Win32.RegistryKey regKeyExcelApplicationIdentifier = regKeyClassesRoot.OpenSubKey("Excel.Application");

				// regKey_ExcelApplicationIdentifier がNULLならExcelがインストールされていない
				if ( regKeyExcelApplicationIdentifier == null )
				{
					return false;
				}

				// Only whether the key exists matters, so it is closed at once without reading any
				// values.
				regKeyExcelApplicationIdentifier.Close();

				return true;

			}
			catch (Exception e)
			{
				throw e;
			}
		}

        public bool IsApplicationInstalled(string stringAppName)
        {
            // Excelに関わらず、アプリケーションがシステムにインストールされているかどうかのチェックをします。

            try
            {
                Microsoft.Win32.RegistryKey regKeyClassesRoot =
                    Microsoft.Win32.Registry.ClassesRoot;

                // The argument is used as the subkey path exactly as given, so it must match the
                // registered name under ClassesRoot.
                Microsoft.Win32.RegistryKey regKeyApplicationIdentifier =
                    regKeyClassesRoot.OpenSubKey(stringAppName);

                // regKeyApplicationIdentifier がNULLならアプリケーションがインストールされていない
                if (regKeyApplicationIdentifier == null)
                {
                    return false;
                }

                regKeyApplicationIdentifier.Close();

                return true;
            }
            catch (Exception e)
            {
                throw e;
            }
        }
    }
}
