/*
 * Runs Form1 as the program does, against a SQLite file rebuilt from schema.sql for each test, and
 * checks what the user sees and what reaches the file. Tests build the form through Open or Browse
 * and act on controls looked up by name. They then compare the list, the shown fields, rows read
 * back with Sql, or the message-box texts that Click collects. Mouse clicks and the exit test go
 * through xdotool, so they need an X display, and the browser test puts its own xdg-open first on
 * PATH.
 */
namespace site_bank.Tests {
    using System;
    using System.Collections.Generic;
    using System.Diagnostics;
    using System.IO;
    using System.Linq;
    using System.Reflection;
    using System.Threading;
    using System.Threading.Tasks;
    using System.Windows.Forms;
    using Mono.Data.Sqlite;
    using Xunit;

    // Form1 as the program runs it, on a fresh "site bank.accdb" beside the test executable.
    public class Form1Tests {
        // Mono aborts at exit when the runner's exit watchdog starts the first threading timer
        // while the runtime shuts down: one started here takes that first start.
        static readonly Task TimerStarted = Task.Delay(1);

        /// <summary>
        /// These are category values kept in the part column; in both category boxes the tests find
        /// Programming at index 3 and Design at index 5.
        /// </summary>
        const string Programming = "مواقع برمجية";
        const string Design = "مواقع تصميم";
        static readonly string DataFile = Path.Combine(Application.StartupPath, "site bank.accdb");

        /// <summary>
        /// The previous test's file is deleted, so only the given sites exist. The data is written
        /// before the form is built, since tests expect its list filled when Open returns.
        /// </summary>
        static Form1 Open(params string[][] sites) {
            File.Delete(DataFile);
            CreateData(sites);
            var form = new Form1();
            form.Show();
            return form;
        }

        // Creates the "data" table from the program's schema, holding the given sites.
        static void CreateData(params string[][] sites) {
            Sql(File.ReadAllText(Path.Combine(Application.StartupPath, "schema.sql")));
            foreach (string[] site in sites) {
                Sql("insert into data (part,name,des,link) values (?,?,?,?)", site);
            }
        }

        /// <summary>
        /// Runs one SQL text on its own connection, binding values to ? in order, and returns every
        /// row as strings, or an empty list for statements without rows. Columns are read with
        /// GetString, so queries select text columns only.
        /// </summary>
        static List<string[]> Sql(string sql, params string[] values) {
            using (var connection = new SqliteConnection("Data Source=" + DataFile))
            using (var command = new SqliteCommand(sql, connection)) {
                connection.Open();
                foreach (string value in values) {
                    command.Parameters.Add(new SqliteParameter { Value = value });
                }
                var rows = new List<string[]>();
                using (var reader = command.ExecuteReader()) {
                    while (reader.Read()) {
                        rows.Add(Enumerable.Range(0, reader.FieldCount).Select(i => reader.GetString(i)).ToArray());
                    }
                }
                return rows;
            }
        }

        static T Find<T>(Form form, string name) where T : Control {
            // The search covers nested containers such as tab pages; a name with no control throws
            // on [0].
            return (T)form.Controls.Find(name, true)[0];
        }

        static string[] Names(Form form) {
            var list = Find<ListBox>(form, "ListBox1");
            return list.Items.Cast<object>().Select(list.GetItemText).ToArray();
        }

        static Form1 Browse(int category, params string[][] sites) {
            Form1 form = Open(sites);
            // Setting SelectedIndex raises the change event at once, so the form's handler has run
            // before Browse returns.
            Find<ComboBox>(form, "ComboBox1").SelectedIndex = category;
            return form;
        }

        // Clicks a button of the edit tab, answering each message box it shows with the given
        // button, and returns the texts of those boxes.
        static List<string> Click(Form form, string button, DialogResult answer = DialogResult.OK) {
            // PerformClick does nothing for a button that cannot be selected, as one on a hidden
            // tab page is, so the edit tab is shown first.
            Find<TabControl>(form, "TabControl1").SelectedIndex = 1;
            var texts = new List<string>();
            // This holds the last box answered, because a closing box can still look visible on
            // the next tick. A later box, such as the one after a delete, is a new form.
            Form answered = null;
            // A WinForms timer ticks on the UI thread, and a box's modal loop keeps dispatching
            // those ticks, so the box is reached while PerformClick below still blocks.
            var timer = new System.Windows.Forms.Timer { Interval = 50 };
            timer.Tick += delegate {
                // A box is matched by the type name of Mono's message-box form. Cancel presses its
                // cancel button and any other answer its accept button.
                Form box = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.GetType().Name == "MessageBoxForm" && f.Visible && f != answered);
                if (box != null) {
                    answered = box;
                    texts.Add((string)box.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(box));
                    (answer == DialogResult.Cancel ? box.CancelButton : box.AcceptButton).PerformClick();
                }
            };
            timer.Start();
            Find<Button>(form, button).PerformClick();
            // The handler has returned by here, so texts holds every box it showed, in order, and
            // is empty if none appeared.
            timer.Stop();
            return texts;
        }

        /// <summary>
        /// Each site is part, name, des, link, the column order of Sql's queries; A and B share a
        /// category, C is in the other.
        /// </summary>
        static readonly string[] A = { Programming, "موقع أ", "وصف أ", "https://a.example/" };
        static readonly string[] B = { Programming, "موقع ب", "وصف ب", "https://b.example/" };
        static readonly string[] C = { Design, "موقع ج", "وصف ج", "https://c.example/" };

        static void AssertShows(Form form, string[] site) {
            // On the browse tab, TextBox1 and TextBox2 hold the name and description and Label7
            // the link; the edit tab holds part, name, description and link.
            Assert.Equal(new[] { site[1], site[2], site[3], site[0], site[1], site[2], site[3] },
                new[] { "TextBox1", "TextBox2", "Label7", "ComboBox2", "TextBox3", "TextBox4", "TextBox5" }.Select(name => Find<Control>(form, name).Text));
        }

        [Fact]
        public void StartLoadsTheListOfTheEmptyCategory() {
            // The site with an empty part is listed and A is not, so the form starts on the empty
            // category and shows its first site.
            using (Form1 form = Open(new[] { "", "بلا قسم", "وصف", "https://x.example/" }, A)) {
                Assert.Equal("برنامج دليل المواقع", form.Text);
                Assert.Equal(new[] { "بلا قسم" }, Names(form));
                Assert.Equal("بلا قسم", Find<TextBox>(form, "TextBox1").Text);
            }
        }

        [Fact]
        public void BrowseListsTheCategoryAndShowsItsFirstSite() {
            // C is left out and insert order is kept, so A comes first and is shown.
            using (Form1 form = Browse(3, A, C, B)) {
                Assert.Equal(new[] { "موقع أ", "موقع ب" }, Names(form));
                AssertShows(form, A);
            }
        }

        [Fact]
        public void ClickingANameShowsThatSite() {
            using (Form1 form = Browse(3, A, B)) {
                var list = Find<ListBox>(form, "ListBox1");
                // The click goes through X to the second item, so the form gets a real mouse
                // selection; DoEvents first handles pending messages.
                var item = list.GetItemRectangle(1);
                Application.DoEvents();
                Xdotool($"mousemove --window {list.Handle} {item.X + 10} {item.Y + item.Height / 2} click 1");
                // The X click arrives later, so messages are pumped for up to 100 × 10 ms, about
                // one second, until TextBox1 shows B's name.
                for (int i = 0; i < 100 && Find<TextBox>(form, "TextBox1").Text != B[1]; i++) {
                    Application.DoEvents();
                    Thread.Sleep(10);
                }
                AssertShows(form, B);
            }
        }

        [Fact]
        public void VisitHandsTheShownLinkToTheBrowser() {
            // This script writes its arguments to a file, and put first on PATH it runs in place
            // of a browser when the program calls xdg-open.
            string bin = Path.Combine(Path.GetTempPath(), "sitebank-browser");
            string opened = Path.Combine(bin, "opened");
            Directory.CreateDirectory(bin);
            File.Delete(opened);
            File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh\nprintf %s \"$*\" > \"" + opened + "\"\n");
            Process.Start("chmod", "+x \"" + Path.Combine(bin, "xdg-open") + "\"").WaitForExit();
            string path = Environment.GetEnvironmentVariable("PATH");
            Environment.SetEnvironmentVariable("PATH", bin + ":" + path);
            try {
                using (Form1 form = Browse(3, A, B)) {
                    Find<Button>(form, "Button6").PerformClick();
                    // This waits up to 100 × 50 ms, five seconds. The shell creates the file
                    // before printf writes to it, hence the pause before reading.
                    for (int i = 0; i < 100 && !File.Exists(opened); i++) {
                        Thread.Sleep(50);
                    }
                    Thread.Sleep(100);
                    Assert.Equal(A[3], File.ReadAllText(opened));
                }
            } finally {
                // PATH is restored even when the test fails, so later tests get the real xdg-open.
                Environment.SetEnvironmentVariable("PATH", path);
            }
        }

        [Fact]
        public void AddClearsThenSavesInTheChosenCategory() {
            using (Form1 form = Browse(3, A)) {
                var add = Find<Button>(form, "Button3");
                // The first press shows no box: it empties the three edit fields and turns the
                // button into save, read from its text.
                Assert.Empty(Click(form, "Button3"));
                Assert.Equal("حفظ", add.Text);
                Assert.All(new[] { "TextBox3", "TextBox4", "TextBox5" }, name => Assert.Equal("", Find<TextBox>(form, name).Text));
                Find<TextBox>(form, "TextBox3").Text = B[1];
                Find<TextBox>(form, "TextBox4").Text = B[2];
                Find<TextBox>(form, "TextBox5").Text = B[3];
                // Index 3 is A's category, so the new site joins the browsed list.
                Find<ComboBox>(form, "ComboBox2").SelectedIndex = 3;
                Assert.Empty(Click(form, "Button3"));
                Assert.Equal("أضافة", add.Text);
                Assert.Equal(new[] { "موقع أ", "موقع ب" }, Names(form));
                Assert.Equal(new[] { A, B }, Sql("select part, name, des, link from data"));
            }
        }

        [Fact]
        public void AddWithoutACategoryAsksForAllFieldsAndStaysInSaveMode() {
            using (Form1 form = Browse(3, A)) {
                Click(form, "Button3");
                Find<TextBox>(form, "TextBox3").Text = B[1];
                Find<TextBox>(form, "TextBox4").Text = B[2];
                Find<TextBox>(form, "TextBox5").Text = B[3];
                // An empty text leaves no category chosen, so saving is refused with one message,
                // no row is added and the button stays in save.
                Find<ComboBox>(form, "ComboBox2").Text = "";
                Assert.Equal(new[] { "لم تدخل كل المعلومات" }, Click(form, "Button3"));
                Assert.Equal("حفظ", Find<Button>(form, "Button3").Text);
                Assert.Equal(new[] { A }, Sql("select part, name, des, link from data"));
            }
        }

        [Fact]
        public void EditChangesCategoryDescriptionAndLinkOfTheNamedSite() {
            using (Form1 form = Browse(3, A, B)) {
                // The site changed is the one named in TextBox3, still A; moving it to index 5's
                // category drops it from the browsed list.
                Find<ComboBox>(form, "ComboBox2").SelectedIndex = 5;
                Find<TextBox>(form, "TextBox4").Text = "وصف جديد";
                Find<TextBox>(form, "TextBox5").Text = "https://new.example/";
                Assert.Equal(new[] { "تم التعديل بنجاح" }, Click(form, "Button4"));
                Assert.Equal(new[] { new[] { Design, A[1], "وصف جديد", "https://new.example/" }, B }, Sql("select part, name, des, link from data"));
                Assert.Equal(new[] { "موقع ب" }, Names(form));
            }
        }

        [Fact]
        public void DeleteRemovesTheNamedSiteOnlyAfterOK() {
            using (Form1 form = Browse(3, A, B)) {
                Assert.Equal(new[] { "هل تريد حذف الموقع الحالي" }, Click(form, "Button5", DialogResult.Cancel));
                Assert.Equal(2, Sql("select name from data").Count);
                Assert.Equal(new[] { "هل تريد حذف الموقع الحالي", "تم الحذف بنجاح" }, Click(form, "Button5"));
                Assert.Equal(new[] { B }, Sql("select part, name, des, link from data"));
                Assert.Equal(new[] { "موقع ب" }, Names(form));
            }
        }

        [Fact]
        public void EngineErrorsAreShownToTheUser() {
            using (Form1 form = Browse(3, A)) {
                // With the table dropped, the form's next command fails in the engine and its
                // message reaches the user in a box.
                Sql("drop table data");
                List<string> texts = Click(form, "Button4");
                Assert.Contains("no such table: data", Assert.Single(texts));
                // The failed command leaves the connection closed, so browsing goes on.
                CreateData(C);
                // CreateData reruns the schema on the existing file, rebuilding the table with
                // only C, listed under index 5.
                Find<ComboBox>(form, "ComboBox1").SelectedIndex = 5;
                Assert.Equal(new[] { "موقع ج" }, Names(form));
            }
        }

        [Fact]
        public void AboutShowsTheProgramTitleAndVersionInOneBoxAtATime() {
            using (Form1 form = Open()) {
                // After two clicks there is still a single about box, whose title and version come
                // from the entry assembly.
                Find<Button>(form, "Button1").PerformClick();
                Find<Button>(form, "Button1").PerformClick();
                Form about = Assert.Single(Application.OpenForms.Cast<Form>(), f => f is AboutBox1);
                Assembly program = Assembly.GetEntryAssembly();
                string title = program.GetCustomAttribute<AssemblyTitleAttribute>().Title;
                Assert.Equal("حول " + title, about.Text);
                Assert.Contains(about.Controls[0].Controls.Cast<Control>(), label => label.Text == "الإصدار " + program.GetName().Version);
                about.Close();
                // A closed box has left OpenForms, so this click must show a visible one again.
                Find<Button>(form, "Button1").PerformClick();
                about = Assert.Single(Application.OpenForms.Cast<Form>(), f => f is AboutBox1);
                Assert.True(about.Visible);
                about.Close();
            }
        }

        [Fact]
        public void ExitEndsTheProgram() {
            // This leaves a fresh data file beside the executable for the separate program, and
            // closes this test's own form.
            Open().Dispose();
            // Windows of that name already open are left out, so only the new process's window is
            // clicked.
            string[] before = Windows("خروج");
            using (Process program = Process.Start(new ProcessStartInfo("mono", "SiteBank.exe") { WorkingDirectory = Application.StartupPath })) {
                try {
                    // A click that comes before the window takes input is lost, so it is repeated.
                    for (int i = 0; i < 50 && !program.WaitForExit(300); i++) {
                        foreach (string exit in Windows("خروج").Except(before)) {
                            Xdotool($"mousemove --window {exit} 10 10 click 1");
                        }
                    }
                    Assert.True(program.HasExited);
                    Assert.Equal(0, program.ExitCode);
                } finally {
                    if (!program.HasExited) {
                        program.Kill();
                    }
                }
            }
        }

        // xdotool's --name does not match these Arabic names, so every window's name is compared.
        static string[] Windows(string name) {
            // search --name . lists every named window, one id per line; the empty string after
            // the last newline is dropped.
            return Xdotool("search --name .").Split('\n').Where(window => window != "" && Xdotool("getwindowname " + window).Trim() == name).ToArray();
        }

        static string Xdotool(string arguments) {
            using (Process xdotool = Process.Start(new ProcessStartInfo("xdotool", arguments) { UseShellExecute = false, RedirectStandardOutput = true, RedirectStandardError = true })) {
                string output = xdotool.StandardOutput.ReadToEnd();
                xdotool.WaitForExit();
                return output;
            }
        }
    }
}
