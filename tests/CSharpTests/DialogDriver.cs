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

        public static object RunMain(string assembly, string type) =>
            System.Reflection.Assembly.Load(assembly).GetType(type).GetMethod("Main", System.Reflection.BindingFlags.Static | System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.NonPublic).Invoke(null, null);
    }
}
