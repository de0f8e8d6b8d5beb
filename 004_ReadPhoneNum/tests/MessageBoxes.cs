using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

namespace Tests
{
    /// <summary>
    /// Answers the message boxes that the code under test shows: keeps each one's text and closes
    /// it with the next answer given, or OK when none is left. Any other form that opens meanwhile
    /// is handed to OnForm. Lives while the test that made it runs.
    /// </summary>
    public sealed class MessageBoxes : IDisposable
    {
        public readonly List<string> Texts = new List<string>();
        private readonly Queue<DialogResult> answers;
        private readonly HashSet<Form> answered = new HashSet<Form>(Application.OpenForms.Cast<Form>());
        public Action<Form> OnForm;
        private readonly Timer poll = new Timer { Interval = 50 };

        public MessageBoxes(params DialogResult[] answers)
        {
            this.answers = new Queue<DialogResult>(answers);
            poll.Tick += (sender, e) =>
            {
                foreach (Form box in Application.OpenForms.Cast<Form>().ToArray())
                {
                    if (box.GetType().Name == "MessageBoxForm" && answered.Add(box))
                    {
                        Texts.Add((string)box.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(box));
                        box.DialogResult = this.answers.Count > 0 ? this.answers.Dequeue() : DialogResult.OK;
                    }
                    else if (OnForm != null && box.Visible && answered.Add(box))
                    {
                        OnForm(box);
                    }
                }
            };
            poll.Start();
        }

        public void Dispose()
        {
            poll.Dispose();
        }
    }
}
