using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace LorreTro.Tests
{
    /// <summary>
    /// Answers the modal windows (message boxes and dialogs) a test opens, so none is left
    /// waiting: each one that appears is recorded with its text and handed to the answer.
    /// </summary>
    public sealed class Dialogs : IDisposable
    {
        public readonly List<string> Seen = new List<string>();
        readonly Timer timer = new Timer { Interval = 100 };
        readonly HashSet<Form> known = new HashSet<Form>();

        public Dialogs(Action<Form> answer = null)
        {
            foreach (Form f in Application.OpenForms) known.Add(f);
            timer.Tick += (s, e) =>
            {
                foreach (Form f in new List<Form>(Application.OpenForms.Cast<Form>()))
                {
                    if (known.Contains(f) || !f.Visible) continue;
                    known.Add(f);
                    Seen.Add(TextOf(f));
                    if (answer != null && f.GetType().Assembly != typeof(Form).Assembly) answer(f);
                    else f.Close();
                }
            };
            timer.Start();
        }

        static string TextOf(Control c)
        {
            string s = c.Text;
            // A message box draws its message itself: take it from the box's own string fields.
            if (c.GetType().Assembly == typeof(Form).Assembly)
                foreach (FieldInfo fi in c.GetType().GetFields(BindingFlags.NonPublic | BindingFlags.Instance))
                    if (fi.FieldType == typeof(string)) s += "\n" + fi.GetValue(c);
            foreach (Control child in c.Controls) s += "\n" + TextOf(child);
            return s;
        }

        public void Dispose() { timer.Stop(); timer.Dispose(); }

        /// <summary>A private field of a form, such as a control.</summary>
        public static T Field<T>(object o, string name)
        {
            return (T)o.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance).GetValue(o);
        }

        /// <summary>Calls a form's private event handler.</summary>
        public static void Call(object o, string handler)
        {
            o.GetType().GetMethod(handler, BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance)
                .Invoke(o, new object[] { o, EventArgs.Empty });
        }
    }
}
