using System;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;

namespace DrawMark.Tests
{
    /// <summary>
    /// Drives a form as a person would: shows it, clicks and types, answers its dialogs and reads
    /// what the screen shows.
    /// </summary>
    internal static class FormDriver
    {
        public static T Show<T>() where T : Form, new()
        {
            // The program's UI thread has this context, and the map view posts its events to it.
            SynchronizationContext.SetSynchronizationContext(new WindowsFormsSynchronizationContext());
            T form = new T();
            form.Show();
            Pump();
            return form;
        }

        public static T Find<T>(Control parent, string name) where T : Control
        {
            return (T)parent.Controls.Find(name, true).Single();
        }

        public static void Pump(int milliseconds = 200)
        {
            Stopwatch watch = Stopwatch.StartNew();
            do
            {
                Application.DoEvents();
                Thread.Sleep(10);
            } while (watch.ElapsedMilliseconds < milliseconds);
        }

        /// <summary>Raises what Windows raises for a mouse click, move or wheel on the control.</summary>
        public static void Raise(Control control, string onEvent, EventArgs e)
        {
            typeof(Control).GetMethod(onEvent, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(control, new object[] { e });
            Pump();
        }

        /// <summary>Runs action, and hands the first modal dialog that it opens to answer.</summary>
        public static void Answer(Action action, Action<Form> answer)
        {
            bool answered = false;
            using (System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer { Interval = 100 })
            {
                timer.Tick += (sender, e) =>
                {
                    Form dialog = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Modal);
                    if (dialog != null && !answered)
                    {
                        answered = true;
                        timer.Stop();
                        answer(dialog);
                    }
                };
                timer.Start();
                action();
                Pump();
            }
            if (!answered)
            {
                throw new InvalidOperationException("No dialog was opened.");
            }
        }

        /// <summary>
        /// Closes the form. Mono validates every field of a closing form, the empty DMS fields too,
        /// so each "Invalid value" box that this brings up is answered OK.
        /// </summary>
        public static void Close(Form form)
        {
            using (System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer { Interval = 50 })
            {
                timer.Tick += (sender, e) =>
                {
                    foreach (Form box in Application.OpenForms.Cast<Form>().Where(f => f.Modal).ToArray())
                    {
                        Press(box, "OK");
                    }
                };
                timer.Start();
                form.Close();
            }
            form.Dispose();
        }

        public static void Press(Form dialog, string button)
        {
            dialog.Controls.OfType<Button>().First(b => b.Text == button).PerformClick();
        }

        public static string MessageText(Form messageBox)
        {
            return (string)messageBox.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(messageBox);
        }

        /// <summary>
        /// Types a file's path into an open-file dialog and presses Open. Mono's dialog makes
        /// thumbnails of the pictures in the folder it opens on a thread that fails when the dialog
        /// has closed before it is done, so the dialog is first given a moment for them.
        /// </summary>
        public static void PickFile(Form dialog, string path)
        {
            Pump(1000);
            Label label = dialog.Controls.OfType<Label>().First(l => l.Text == "File name:");
            dialog.Controls.OfType<ComboBox>().OrderBy(c => Math.Abs(c.Top - label.Top)).First().Text = path;
            Press(dialog, "Open");
        }

        /// <summary>A new empty folder under the temp folder.</summary>
        public static string NewFolder()
        {
            return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "maptest-" + Guid.NewGuid().ToString("N"))).FullName;
        }

        /// <summary>The address that the browser's stand-in was asked to open by click.</summary>
        public static string Browsed(Action click)
        {
            string log = Path.GetTempFileName();
            Environment.SetEnvironmentVariable("IEXPLORE_LOG", log);
            click();
            Stopwatch watch = Stopwatch.StartNew();
            while (new FileInfo(log).Length == 0 && watch.ElapsedMilliseconds < 10000)
            {
                Pump(100);
            }
            return File.ReadAllText(log).Trim();
        }

        /// <summary>What the screen shows of the control's client area.</summary>
        public static Bitmap Shot(Control control)
        {
            Pump();
            Rectangle area = control.RectangleToScreen(control.ClientRectangle);
            Bitmap shot = new Bitmap(area.Width, area.Height);
            using (Graphics g = Graphics.FromImage(shot))
            {
                g.CopyFromScreen(area.Location, Point.Empty, area.Size);
            }
            return shot;
        }
    }
}
