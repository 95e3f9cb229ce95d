/*
 * Drives the form through its controls as a user would: each test picks a command in the
 * drop-down, then reads the parameter list, the option list and the three check boxes by control
 * name. Choose opens the window and selects the command, Control finds a control by name, Row
 * turns one list row into its column texts, and Flags reads the check boxes in the order Teil,
 * Baugruppe, Zeichnung.
 */
namespace NestSw.Tests {
    using System.Linq;
    using System.Windows.Forms;
    using Xunit;

    public class FormNest01Tests
    {
        // Opens the window and chooses the command in its drop-down, as a user does.
        private static FormNest01 Choose(string command)
        {
            var form = new FormNest01();
            // Showing the form creates the control handles, which a ListView needs before it
            // raises selection events.
            form.Show();
            Control<ComboBox>(form, "comboBoxCommand").SelectedItem = command;
            return form;
        }

        private static T Control<T>(Form form, string name) where T : Control
        {
            // Searches the whole control tree; Single throws if the name matches no control or
            // more than one.
            return (T)form.Controls.Find(name, true).Single();
        }

        private static string[] Row(ListView list, int index)
        {
            // SubItems starts with the item's own text, so the array holds every column from the
            // first.
            return list.Items[index].SubItems.Cast<ListViewItem.ListViewSubItem>().Select(s => s.Text).ToArray();
        }

        private static bool[] Flags(Form form)
        {
            return new[] { "checkBoxTeil", "checkBoxBaugruppe", "checkBoxZeichnung" }.Select(n => Control<CheckBox>(form, n).Checked).ToArray();
        }

        [Fact]
        public void ShowsTheOptionsOfBlechStepSaveAndTakesTheChosenOne()
        {
            using (var form = Choose("BlechStepSave"))
            {
                var parameters = Control<ListView>(form, "listViewParameter");
                var options = Control<ListView>(form, "listViewWert");
                // Row 1 holds name, value and note, and the note here is a space followed by a
                // dot.
                Assert.Equal(8, parameters.Items.Count);
                Assert.Equal(new[] { "Export Ordner", @"C:\Temp\MakroBox\BlechStepSave", " ." }, Row(parameters, 1));
                Assert.Equal(new[] { true, false, false }, Flags(form));

                // Selecting a parameter fills the option list, with the current value listed
                // first.
                parameters.Items[1].Selected = true;
                Assert.Equal(new[] { @"C:\Temp\MakroBox\BlechStepSave", "Dokument Ordner", "Makro Ordner" }, options.Items.Cast<ListViewItem>().Select(i => i.Text));
                // Choosing an option writes its text into the value column of the selected
                // parameter row.
                options.Items[1].Selected = true;
                Assert.Equal("Dokument Ordner", Row(parameters, 1)[1]);
            }
        }

        /// <summary>
        /// Each case gives the command, the parameter row to select, the expected option count and
        /// the first option row.
        /// </summary>
        [Theory]
        [InlineData("Bohrungsassistent Farbe", 70, 18, "0~0", " Farbe nicht Ändern")]
        [InlineData("Anmerkungen bearbeiten", 0, 3, "Ohne Bedeutung", ".")]
        public void ListsTheOptionsOfTheSelectedParameter(string command, int parameter, int count, string value, string label)
        {
            using (var form = Choose(command))
            {
                Control<ListView>(form, "listViewParameter").Items[parameter].Selected = true;
                var options = Control<ListView>(form, "listViewWert");
                Assert.Equal(count, options.Items.Count);
                Assert.Equal(new[] { value, label }, Row(options, 0));
            }
        }

        [Fact]
        public void ShowsEachParameterAsNameValueAndNote()
        {
            using (var form = Choose("Bohrungsassistent Farbe Löschen"))
            {
                Assert.Equal(new[] { "Bohrungsassistent Farbe Löschen", "Nicht zu konfigurieren", "True" }, Row(Control<ListView>(form, "listViewParameter"), 0));
            }
            using (var form = Choose("Dokument Blatt einstellen"))
            {
                // The template value is the startup folder joined with the A3 path from the
                // settings.
                Assert.Equal(Application.StartupPath + @"\Vorlagen\A3.slddrt", Row(Control<ListView>(form, "listViewParameter"), 3)[1]);
            }
        }

        [Fact]
        public void ReplacesTheListsWhenAnotherCommandIsChosen()
        {
            using (var form = Choose("BlechStepSave"))
            {
                var parameters = Control<ListView>(form, "listViewParameter");
                parameters.Items[0].Selected = true;
                // Changing the command rebuilds the parameter list and empties the option list,
                // although a parameter was still selected.
                Control<ComboBox>(form, "comboBoxCommand").SelectedItem = "Modelldokumentart";
                Assert.Equal(new[] { "Eigenschaften", "-x-", " ." }, Row(parameters, 0));
                Assert.Empty(Control<ListView>(form, "listViewWert").Items);
                Assert.Equal(new[] { true, true, false }, Flags(form));

                parameters.Items[1].Selected = true;
                Assert.Equal(new[] { "-x-", " Text unten schreiben um zu ändern" }, Row(Control<ListView>(form, "listViewWert"), 0));
            }
        }
    }
}
