using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

namespace QBWrapper.Tests
{
    // Runs work on this thread while timers answer the windows it opens, as a person would: a
    // message box gets its Yes or OK, a window that answer() leaves alone is closed. Each window
    // is noted by its type name, a message box by its text. Message boxes have their own timer,
    // so that one a closing window asks still gets its answer.
    public static class Dialogs
    {
        public static List<string> Answer(Action work, Func<Form, bool> answer = null)
        {
            var seen = new List<string>();
            var handled = new HashSet<Form>();
            Func<bool, List<Form>> newWindows = messageBoxes => Application.OpenForms.Cast<Form>()
                .Where(f => f.Visible && (f.GetType().Name == "MessageBoxForm") == messageBoxes && handled.Add(f)).ToList();
            var messages = new Timer { Interval = 50 };
            messages.Tick += (sender, e) =>
            {
                foreach (Form box in newWindows(true))
                {
                    seen.Add((string)box.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(box));
                    Button button = box.Controls.OfType<Button>().FirstOrDefault(b => b.Text.Replace("&", "") == "Yes")
                        ?? box.Controls.OfType<Button>().FirstOrDefault(b => b.Text.Replace("&", "") == "OK");
                    if (button != null) button.PerformClick(); else box.Close();
                }
            };
            var windows = new Timer { Interval = 50 };
            windows.Tick += (sender, e) =>
            {
                foreach (Form form in newWindows(false))
                {
                    seen.Add(form.GetType().Name);
                    if (answer == null || !answer(form))
                        form.Close();
                }
            };
            messages.Start();
            windows.Start();
            try
            {
                work();
                // The windows the work left open are answered before it counts as done.
                for (DateTime end = DateTime.Now.AddSeconds(3); DateTime.Now < end && Application.OpenForms.Cast<Form>().Any(f => f.Visible); )
                    Application.DoEvents();
            }
            finally
            {
                messages.Dispose();
                windows.Dispose();
            }
            return seen;
        }
    }
}
