using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace CSharpTests
{
    /// <summary>
    /// Acts as the user on the modal windows a call opens: each new window goes once to the test's
    /// step, run from that window's message loop, and no dialog is left waiting.
    /// </summary>
    static class DialogDriver
    {
        public static void RunWithUser(Action action, Action<Form> onWindow)
        {
            var timer = new Timer { Interval = 100 };
            var handled = new HashSet<Form>();
            Exception failure = null;
            timer.Tick += (s, e) =>
            {
                if (Application.OpenForms.Count == 0) return;
                var form = Application.OpenForms[Application.OpenForms.Count - 1];
                if (handled.Add(form))
                    form.BeginInvoke(new Action(() =>
                    {
                        try { onWindow(form); }
                        catch (Exception ex) { failure = ex; form.Close(); }
                    }));
            };
            timer.Start();
            try { action(); }
            finally { timer.Stop(); timer.Dispose(); }
            if (failure != null) throw new Exception("The user's step failed", failure);
        }

        public static T Find<T>(Form form, string name) where T : Control => (T)form.Controls.Find(name, true)[0];

        /// <summary>Answers a message box (Mono's own form); returns its text, or null for other windows.</summary>
        public static string CloseMessageBox(Form form, DialogResult answer = DialogResult.OK)
        {
            if (!form.GetType().Name.Contains("MessageBox")) return null;
            form.DialogResult = answer;
            return (string)form.GetType().GetField("msgbox_text", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(form);
        }

        /// <summary>In Mono's folder browser window, goes to the folder and presses OK; false for other windows.</summary>
        public static bool ChooseFolder(Form form, string folder)
        {
            var browser = form.GetType().GetField("owner", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)?.GetValue(form) as FolderBrowserDialog;
            if (browser == null) return false;
            browser.SelectedPath = folder;
            form.DialogResult = DialogResult.OK;
            return true;
        }

        /// <summary>In Mono's save-file window, names the file and presses Save; false for other windows.</summary>
        public static bool ChooseFile(Form form, string file)
        {
            const System.Reflection.BindingFlags field = System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance;
            var dialog = form.GetType().GetField("owner", field)?.GetValue(form) as FileDialog;
            if (dialog == null) return false;
            ((ComboBox)typeof(FileDialog).GetField("fileNameComboBox", field).GetValue(dialog)).Text = file;
            ((Button)typeof(FileDialog).GetField("openSaveButton", field).GetValue(dialog)).PerformClick();
            return true;
        }

        public static void Invoke(object target, string handler, params object[] args) =>
            target.GetType().GetMethod(handler, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(target, args);

        public static object RunMain(string assembly, string type) =>
            System.Reflection.Assembly.Load(assembly).GetType(type).GetMethod("Main", System.Reflection.BindingFlags.Static | System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.NonPublic).Invoke(null, null);
    }
}
