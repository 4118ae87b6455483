/*
 * Keeps the logged-in user's employee, person-in-charge and password records in a single shared
 * instance. SetLoginUser fills them in a fixed order. The employee record is looked up first from
 * the given codes. Its corporation code and 担当CD then drive the person-in-charge lookup, and its
 * corporation and employee codes drive the password lookup. Each step stops the chain with false
 * on failure, and records already filled by earlier steps stay in place.
 */
using System;
using jp.co.braravel.VBUtil;
using jp.co.braravel.KibanSystemCommon;

namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// LoginUser の概要の説明です。
    /// </summary>
    public class LoginUser
    {
        /// <summary>
        /// 自クラスインスタンス
        /// </summary>
        protected static LoginUser m_instance = null;

        // メインＤＢコントロールクラス
        protected DBControl m_dbcontrolKibanDB
            = DBControl.GetInstance();

        // 社員情報
        protected ABmstSyain m_abmstSyain = new ABmstSyain();

        // 担当者情報
        protected ABmstTantou m_abmstTantou = new ABmstTantou();

        // パスワード情報
        protected ABmstPassWord m_abmstPassWord = new ABmstPassWord();



        /// <summary>
        /// constructsor
        /// </summary>
        private LoginUser()
        {
        }


        /// <summary>
        /// インスタンス
        /// </summary>
        public static LoginUser GetInstance()
        {
            // Created on the first call and returned unchanged afterwards; the three records start
            // as freshly constructed objects.
            if (m_instance == null)
            {
                m_instance = new LoginUser();
            }
            return m_instance;
        }


        /// <summary>
        /// ABmstパスワードプロパティ
        /// </summary>
        public ABmstPassWord ABmstPassWordData
        {
            get
            {
                return m_abmstPassWord;
            }
            set
            {
                m_abmstPassWord = value;
            }
        }

        /// <summary>
        /// ABmstTantou情報
        /// </summary>
        public ABmstTantou ABmstTantouData
        {
            get
            {
                return m_abmstTantou;
            }
            set
            {
                m_abmstTantou = value;
            }
        }

        /// <summary>
        /// ABmstSyain情報
        /// </summary>
        public ABmstSyain ABmstSyainData
        {
            get
            {
                return m_abmstSyain;
            }
            set
            {
                // The setter swaps the object itself, so the next SetLoginUser call fills the new
                // instance.
                m_abmstSyain = value;
            }
        }

        /// <summary>
        /// ログインユーザ情報を設定する。
        /// </summary>
        /// <param name="stringHojinCD">法人CD</param>
        /// <param name="stringSyainCD">社員CD</param>
        /// <returns></returns>
        public bool SetLoginUser(string stringHojinCD, string stringSyainCD)
        {
            try
            {
                // Processing is skipped only when both codes are empty; if just one is empty the
                // lookups still run. A null corporation code throws NullReferenceException here.
                if (stringHojinCD.Length <= 0 && stringSyainCD.Length <= 0)
                {
                    // 処理しない
                    return false;
                }

                // ユーザ情報格納
                if (!SetUserInfo(stringHojinCD, stringSyainCD))
                {
                    // The later steps depend on this one, because they read their codes from the
                    // employee record it fills.
                    return false;
                }

                // 担当者情報格納
                if (!SetTantouInfo())
                {
                    return false;
                }

                // パスワード情報格納
                if (!SetPassWordInfo())
                {
                    return false;
                }

                return true;
            }
            catch (System.Exception exe)
            {
                throw exe;
            }
        }

        /// <summary>
        /// パスワード情報の格納
        /// </summary>
        /// <returns></returns>
        private bool SetPassWordInfo()
        {
            try
            {
                // パスワード情報格納
                if (!(m_abmstPassWord.SelectABmstPassWord(m_abmstSyain.HojinCD, m_abmstSyain.SyainCD)))
                {
                    return false;
                }

                return true;
            }
            catch (System.Exception exe)
            {
                throw exe;
            }
        }

        /// <summary>
        /// 担当者情報の格納
        /// </summary>
        /// <returns></returns>
        private bool SetTantouInfo()
        {
            try
            {
                // 担当者情報格納
                if (!(m_abmstTantou.SelectABmstTantou(m_abmstSyain.HojinCD, m_abmstSyain.TantouCD)))
                {
                    return false;
                }
                return true;
            }
            catch (System.Exception exe)
            {
                throw exe;
            }
        }

        /// <summary>
        /// ユーザ情報の格納
        /// </summary>
        /// <param name="stringHojinCD"></param>
        /// <param name="stringSyainCD"></param>
        /// <returns></returns>
        private bool SetUserInfo(string stringHojinCD, string stringSyainCD)
        {
            try
            {
                // 社員情報格納
                if (!(m_abmstSyain.SelectABmstSyain(stringHojinCD, stringSyainCD)))
                {
                    // A failed employee lookup stops SetLoginUser before either dependent lookup
                    // runs.
                    return false;
                }
                return true;
            }
            catch (System.Exception exe)
            {
                throw exe;
            }
        }
    }
}
