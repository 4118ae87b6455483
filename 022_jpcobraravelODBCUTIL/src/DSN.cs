/*
 * Lists ODBC data source names by walking the driver manager's list of user or system sources.
 * EnumDSNs allocates an ODBC environment handle and asks SQLDataSources for the first source of
 * the chosen type. It then fetches the next source until a call returns nonzero or an empty name,
 * collecting each name. The handle is released before the names are sorted and returned.
 */
using System;
using System.Collections;
using Microsoft.VisualBasic;

namespace jp.co.braravel.ODBCUTIL
{
  public class DSN
  {
    [System.Runtime.InteropServices.DllImport("ODBCCP32.DLL", CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true, ExactSpelling = true)]
    private static extern int SQLGetInstalledDrivers([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)] ref string s, int sl, ref int so);
    [System.Runtime.InteropServices.DllImport("odbc32.dll", CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true, ExactSpelling = true)]
    private static extern int SQLFreeEnv(IntPtr han);
    [System.Runtime.InteropServices.DllImport("odbc32.dll", CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true, ExactSpelling = true)]
    private static extern int SQLAllocEnv(ref IntPtr han);
    [System.Runtime.InteropServices.DllImport("odbc32.dll", CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true, ExactSpelling = true)]
    private static extern int SQLDataSources(IntPtr han, int iDir, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)] ref string sServerName, int iBuf1, ref int iRealBuf1, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)] ref string sDesc, int iBuf2, ref int iRealBuf2);
    private const int SQL_FETCH_NEXT = 1;
    /// <summary>
    /// The values are passed as the direction of the first fetch: 31 is SQL_FETCH_FIRST_USER, and
    /// dsn_System becomes 32, SQL_FETCH_FIRST_SYSTEM, by implicit increment.
    /// </summary>
    public enum enumDSNTypes
    {
      dsn_User = 31,
      dsn_System
    }
    public static System.Collections.ArrayList EnumDSNs(enumDSNTypes dsnType = enumDSNTypes.dsn_System)
    {
      System.Collections.ArrayList list = new System.Collections.ArrayList();
      int iRealBuf1 = 0;
      int iRealBuf2 = 0;
      int iRet;
      IntPtr hfDSN = IntPtr.Zero;
      // The first pass uses dsnType to pick the list and start it; later passes use SQL_FETCH_NEXT
      // to continue that same list.
      bool gotFirst = false;
      SQLAllocEnv(ref hfDSN);
      do
      {
        string sBufServerName;
        // Fresh 1024-space buffers each pass match the lengths passed to the call, so the native
        // side can write into them through VBByRefStr.
        string sBufDescription = Strings.Space(1024);
        sBufServerName = Strings.Space(1024);
        if (gotFirst)
        {
          // The name slot receives the source name, and iRealBuf1 is that name's length.
          iRet = SQLDataSources(hfDSN, SQL_FETCH_NEXT, ref sBufServerName, 1024, ref iRealBuf1, ref sBufDescription, 1024, ref iRealBuf2);
        }
        else
        {
          iRet = SQLDataSources(hfDSN, (int)dsnType, ref sBufServerName, 1024, ref iRealBuf1, ref sBufDescription, 1024, ref iRealBuf2);
          gotFirst = true;
        }
        // Zero is SQL_SUCCESS; any other code, such as SQL_NO_DATA after the last source, adds
        // nothing and ends the loop.
        if (iRet == 0)
        {
          // Only the first iRealBuf1 characters are kept, which drops the space padding left in
          // the 1024-character buffer; iRealBuf1 counts bytes, so a multibyte name also keeps its
          // terminator, which is cut off.
          list.Add(Strings.Mid(sBufServerName, 1, iRealBuf1).TrimEnd('\0', ' '));
        }
      } while (!(iRealBuf1 == 0) & iRet == 0);
      SQLFreeEnv(hfDSN);
      // The names are returned in the default comparer's order rather than the driver manager's
      // order.
      list.Sort();
      return list;
    }
  }
}
