/*
 * A plugin that opens the search-form definition editor as an MDI child of the host window. Run
 * closes the host's open MDI children, validates the license, creates a MainFrame whose
 * OnMenuReMake is forwarded through OnPluginRaiseEvent, and opens the file at m_stringFileName,
 * showing the frame on success and closing it otherwise. Run(string) and Run(string[]) only build
 * that path and then call Run, which needs Host to be set first.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using jp.co.braravel;
using jp.co.braravel.CyriVio;
using jp.co.braravel.Plugin;

using jp.co.braravel.SSLicenseProvider;

namespace jp.co.braravel.CyriVioDesigner
{
	/// <summary>
	/// PluginCyriVioDesignerEdit の概要の説明です。
	/// </summary>
  [Guid("14F85AEA-6F9C-4762-A4ED-B351528128CB")]
  [LicenseProvider(typeof(SSLicense_LicenseProviderRegistry))]
  public class PluginCyriVioDesignerEdit : IPlugin
  {
    protected string m_stringDescription = "検索フォーム定義の編集を行う。";
    protected string m_stringName = "PluginCyriVioDesignerEdit";
    protected string m_stringProcessID = "ZBFM002";
    protected string m_stringVersion = "1.0";
    protected string m_stringClassLabel = "PluginCyriVioDesignerEdit";
    protected string m_stringMenuNo = "";

    /// <summary>
    /// Only returned by ProcessFlag and never set to true in this class.
    /// </summary>
    protected bool m_isProcessFlag = false;           // 画面の最大化フラグ
    protected IPluginHost m_host;                     // プラグインの親
    protected License m_license = null;

    protected string m_stringFileName = "";
    protected MainFrame m_mainForm;

    #region イベント変数

    /// <summary>
    /// Backing delegate of OnPluginRaiseEvent, through which PluginRaiseEvent relays MainFrame's
    /// menu-remake notice.
    /// </summary>
    private PluginRaiseEventHandler n;
    public event PluginRaiseEventHandler OnPluginRaiseEvent
    {
      add
      {
        n += value;
      }
      remove
      {
        n -= value;
      }
    }


    /// <summary>
    /// イベントを発行する。
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    public void PluginRaiseEvent(object sender, EventArgs e)
    {
      // Passes the sender and arguments on unchanged.
      n(sender, e);
    }
    #endregion

    public void Dispose()
    {
    }

    #region プロパティと実装部
    public string Description
    {
      get
      {
        return this.m_stringDescription;
      }
    }
    public string ClassLabel
    {
      get
      {
        return this.m_stringClassLabel;
      }
    }
    public jp.co.braravel.Plugin.IPluginHost Host
    {
      get
      {
        return this.m_host;
      }
      set
      {
        this.m_host = value;
      }
    }
    public string MenuNo
    {
      get
      {
        return this.m_stringMenuNo;
      }
    }
    /// <summary>
    /// DLL名を返す
    /// </summary>
    public string Name
    {
      get
      {
        return this.m_stringName;
      }
    }
    public bool ProcessFlag
    {
      get
      {
        return this.m_isProcessFlag;
      }
    }
    /// <summary>
    /// 処理IDを返す
    /// </summary>
    public string ProcessID
    {
      get
      {
        return this.m_stringProcessID;
      }
    }
    /// <summary>
    /// バージョンを返す
    /// </summary>
    public string Version
    {
      get
      {
        return this.m_stringVersion;
      } 
    }
    /// <summary>
    /// プラグインを実行する
    /// </summary>
    public void Run()
    {
      Form f;
      try
      {
        // Closing every open MDI child first leaves the editor as the only child window.
        foreach (Form form in this.m_host.HostForm.MdiChildren)
        {
          form.Close();
        }
        // LicenseManager.Validate uses the provider named in the class attribute and throws a
        // LicenseException when no license is granted; that exception lands in the catch below.
        this.m_license = LicenseManager.Validate(typeof(PluginCyriVioDesignerEdit), this);

        this.m_mainForm = new MainFrame();
        this.m_mainForm.OnMenuReMake += new EventHandler(this.PluginRaiseEvent);
        this.m_mainForm.MdiParent = this.m_host.HostForm;

        // Open's boolean result decides whether the frame is shown or closed again.
        if (this.m_mainForm.Open(this.m_stringFileName))
        {
          this.m_mainForm.Show();
        }
        else
        {
          this.m_mainForm.Close();
        }
      }
      catch (Exception ex)
      {
        // Any failure, including a license failure, is reported in a modal error dialog under a
        // fixed code.
        f = new SSErrorDialog.Form_ErrorCodeDialog("ZBFM002-00002", null, ex);
        f.ShowDialog();
      }
      finally
      {
        // The license is needed only for the check, so it is released whether or not the editor
        // opened.
        if (this.m_license != null)
        {
          this.m_license.Dispose();
          this.m_license = null;
        }
      }

    }
    /// <summary>
		/// プラグインを引数付きで実行する
		/// </summary>
    public void Run(string stringFileName)
    {
			// A name "ABC" becomes StartupPath\DATA\けんさくくん\検索フォーム定義\ABC.KFD.
			m_stringFileName = Application.StartupPath + "\\DATA\\けんさくくん\\検索フォーム定義\\" +stringFileName+".KFD";
      Run();
    }
    /// <summary>
		/// プラグインを引数付きで実行する
		/// </summary>
    public void Run(string[] stringOptions)
    {
      // Only the first option is used, and the array must hold at least one element.
      this.Run(stringOptions[0]);
    }
    #endregion

  }}
