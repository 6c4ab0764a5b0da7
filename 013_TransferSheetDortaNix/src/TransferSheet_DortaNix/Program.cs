/*
 * Gates the Windows Forms window behind a license check. Main asks the license library for data
 * and state, ends without a window when the state ranks below Demo, then refreshes an encrypted
 * run-date value in the current user's registry before running Form1. Any exception on that path
 * shows a message box and ends the program.
 */
using System;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using Microsoft.Win32;
using SolidEdgeDraft;
using SolidEdgeFramework;
using SELNETOR.Management.License;

namespace TransferSheet_DortaNix {
    static class Program {
        /// <summary>
        /// Reads the comma-joined pair under the title's subkey and decrypts it using the title
        /// without underscores. Only when the result is not today's yyyy-MM-dd date does it encrypt
        /// today's date and write the new pair back.
        /// </summary>
        private static void GetEncryptDecrypt(string TITLE) {
            RegistryKey masterKey = Registry.CurrentUser.CreateSubKey("SYVODEX\\LicenseManager\\" + TITLE);


            string key = null;
            string[] keys = null;

            key = (string)masterKey.GetValue("ExecuteOnMismatch");

            SELNETOR.LED.EncryptDecrypt.InitEncDec ied = new SELNETOR.LED.EncryptDecrypt.InitEncDec();


            string EncryptofData = "";
            string DecryptofData = "";

            // A missing value leaves key null, and a value without a comma fails at keys[1];
            // either exception reaches the catch in Main.
            keys = key.Split(new char[] { ',' });

            TITLE = TITLE.Replace("_", "");
            ied.DecryptofResult(TITLE, keys[0].ToString(), keys[1].ToString(), out EncryptofData);

            if (EncryptofData != string.Format("{0:yyyy-MM-dd}", DateTime.Now))
            {
                ied.EncryptofResult(TITLE,
                                    out DecryptofData,
                                        string.Format("{0:yyyy-MM-dd}", DateTime.Now),
                                        out EncryptofData);
                masterKey.SetValue("ExecuteOnMismatch", DecryptofData + "," + EncryptofData);
            }

            masterKey.Close();
        }
        public static string m_ExpiredDate = "";
        public static string m_RequestCode = "";
        public static string m_ProductCode = "";
        public static LicenseInfo.FileMangerProduct m_FileManagerType = 0;

        /// <summary>
        /// 해당 응용 프로그램의 주 진입점입니다.
        /// </summary>
        [STAThread]
        static void Main() {
            System.Windows.Forms.Application.EnableVisualStyles();
            System.Windows.Forms.Application.SetCompatibleTextRenderingDefault(false);
            try {

                LicenseInfo m_objLICs = new LicenseInfo();

                m_objLICs.GetLicenseData("DORRINO_Utility", 1, "XXXX-XXXX-XXXX-XXXX", ref m_ExpiredDate, ref m_RequestCode, ref m_ProductCode, ref m_FileManagerType);

                LicenseInfo.FileMangerProduct FileManager = 0;

                LicenseInfo.LicenseState state = m_objLICs.GetLicenseState("DORRINO_Utility", 1, "XXXX-XXXX-XXXX-XXXX", false, ref FileManager);

                // Relies on the enum's numeric order: any state below Demo returns silently,
                // before GetEncryptDecrypt and Form1.
                if (state < LicenseInfo.LicenseState.Demo)
                {
                    return;
                }
                GetEncryptDecrypt("DORRINO_Utility");

            }
            catch (Exception e)
            {
                MessageBox.Show(e.Message, System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                return;
            }

            // Reached only when the license checks finished without throwing.
            System.Windows.Forms.Application.Run(new Form1());
        }
    }
}
