namespace NestSw {
    partial class FormNest01
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.comboBoxCommand = new System.Windows.Forms.ComboBox();
            this.checkBoxTeil = new System.Windows.Forms.CheckBox();
            this.checkBoxBaugruppe = new System.Windows.Forms.CheckBox();
            this.checkBoxZeichnung = new System.Windows.Forms.CheckBox();
            this.listViewParameter = new System.Windows.Forms.ListView();
            this.columnHeaderName = new System.Windows.Forms.ColumnHeader();
            this.columnHeaderWert = new System.Windows.Forms.ColumnHeader();
            this.columnHeaderBemerkung = new System.Windows.Forms.ColumnHeader();
            this.listViewWert = new System.Windows.Forms.ListView();
            this.columnHeaderOption = new System.Windows.Forms.ColumnHeader();
            this.columnHeaderBezeichnung = new System.Windows.Forms.ColumnHeader();
            this.SuspendLayout();
            //
            // comboBoxCommand
            //
            this.comboBoxCommand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxCommand.Items.AddRange(new object[] {
            "Bohrungsassistent Farbe Löschen",
            "Bohrungsassistent Farbe",
            "Anmerkungen bearbeiten",
            "Ansicht Tangentiale Kante",
            "Bemassung Toleranz",
            "Bemassung Text",
            "Bemassung Pfeilseite",
            "Bemassung Text zentrieren",
            "Bemassung Pfeile Typ",
            "Bemassung Genauigkeit",
            "SpeichernAlsNeu",
            "Dokument Anzeigestatus Normteile",
            "Dokument Zeichnung Struktur",
            "Dokument ExcludeFromCutList",
            "Dokument Blatt einstellen",
            "Dokument ausblenden einblenden",
            "Dokument Einblenden Alles",
            "Dokument Eigenschaften",
            "Dokument Eigenschaften aus Tabelle",
            "SetUserPreferenceInteger",
            "Komponente der Baugruppe speichern",
            "GewindeSpeichern",
            "Modelldokumentart",
            "Stückliste mit Ansichten verbinden",
            "Stückliste Einfügen",
            "Speichern Schliessen Öffnen",
            "Zeichnung Erstellung",
            "DokumentPath",
            "BlechStepSave"});
            this.comboBoxCommand.Location = new System.Drawing.Point(12, 12);
            this.comboBoxCommand.Name = "comboBoxCommand";
            this.comboBoxCommand.Size = new System.Drawing.Size(300, 21);
            this.comboBoxCommand.TabIndex = 0;
            this.comboBoxCommand.SelectedIndexChanged += new System.EventHandler(this.comboBoxCommand_SelectedIndexChanged);
            //
            // checkBoxTeil
            //
            this.checkBoxTeil.AutoCheck = false;
            this.checkBoxTeil.Location = new System.Drawing.Point(330, 12);
            this.checkBoxTeil.Name = "checkBoxTeil";
            this.checkBoxTeil.Size = new System.Drawing.Size(90, 21);
            this.checkBoxTeil.TabIndex = 1;
            this.checkBoxTeil.Text = "Teil";
            //
            // checkBoxBaugruppe
            //
            this.checkBoxBaugruppe.AutoCheck = false;
            this.checkBoxBaugruppe.Location = new System.Drawing.Point(420, 12);
            this.checkBoxBaugruppe.Name = "checkBoxBaugruppe";
            this.checkBoxBaugruppe.Size = new System.Drawing.Size(100, 21);
            this.checkBoxBaugruppe.TabIndex = 2;
            this.checkBoxBaugruppe.Text = "Baugruppe";
            //
            // checkBoxZeichnung
            //
            this.checkBoxZeichnung.AutoCheck = false;
            this.checkBoxZeichnung.Location = new System.Drawing.Point(520, 12);
            this.checkBoxZeichnung.Name = "checkBoxZeichnung";
            this.checkBoxZeichnung.Size = new System.Drawing.Size(100, 21);
            this.checkBoxZeichnung.TabIndex = 3;
            this.checkBoxZeichnung.Text = "Zeichnung";
            //
            // listViewParameter
            //
            this.listViewParameter.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.columnHeaderName,
            this.columnHeaderWert,
            this.columnHeaderBemerkung});
            this.listViewParameter.FullRowSelect = true;
            this.listViewParameter.HideSelection = false;
            this.listViewParameter.Location = new System.Drawing.Point(12, 45);
            this.listViewParameter.MultiSelect = false;
            this.listViewParameter.Name = "listViewParameter";
            this.listViewParameter.Size = new System.Drawing.Size(560, 400);
            this.listViewParameter.TabIndex = 4;
            this.listViewParameter.View = System.Windows.Forms.View.Details;
            this.listViewParameter.SelectedIndexChanged += new System.EventHandler(this.listViewParameter_SelectedIndexChanged);
            //
            // columnHeaderName
            //
            this.columnHeaderName.Text = "Parameter";
            this.columnHeaderName.Width = 220;
            //
            // columnHeaderWert
            //
            this.columnHeaderWert.Text = "Wert";
            this.columnHeaderWert.Width = 200;
            //
            // columnHeaderBemerkung
            //
            this.columnHeaderBemerkung.Text = "Bemerkung";
            this.columnHeaderBemerkung.Width = 130;
            //
            // listViewWert
            //
            this.listViewWert.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.columnHeaderOption,
            this.columnHeaderBezeichnung});
            this.listViewWert.FullRowSelect = true;
            this.listViewWert.HideSelection = false;
            this.listViewWert.Location = new System.Drawing.Point(584, 45);
            this.listViewWert.MultiSelect = false;
            this.listViewWert.Name = "listViewWert";
            this.listViewWert.Size = new System.Drawing.Size(400, 400);
            this.listViewWert.TabIndex = 5;
            this.listViewWert.View = System.Windows.Forms.View.Details;
            this.listViewWert.SelectedIndexChanged += new System.EventHandler(this.listViewWert_SelectedIndexChanged);
            //
            // columnHeaderOption
            //
            this.columnHeaderOption.Text = "Wert";
            this.columnHeaderOption.Width = 200;
            //
            // columnHeaderBezeichnung
            //
            this.columnHeaderBezeichnung.Text = "Bezeichnung";
            this.columnHeaderBezeichnung.Width = 190;
            //
            // FormNest01
            //
            this.ClientSize = new System.Drawing.Size(996, 457);
            this.Controls.Add(this.comboBoxCommand);
            this.Controls.Add(this.checkBoxTeil);
            this.Controls.Add(this.checkBoxBaugruppe);
            this.Controls.Add(this.checkBoxZeichnung);
            this.Controls.Add(this.listViewParameter);
            this.Controls.Add(this.listViewWert);
            this.Name = "FormNest01";
            this.Text = "NestSw";
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.ComboBox comboBoxCommand;
        private System.Windows.Forms.CheckBox checkBoxTeil;
        private System.Windows.Forms.CheckBox checkBoxBaugruppe;
        private System.Windows.Forms.CheckBox checkBoxZeichnung;
        private System.Windows.Forms.ListView listViewParameter;
        private System.Windows.Forms.ColumnHeader columnHeaderName;
        private System.Windows.Forms.ColumnHeader columnHeaderWert;
        private System.Windows.Forms.ColumnHeader columnHeaderBemerkung;
        private System.Windows.Forms.ListView listViewWert;
        private System.Windows.Forms.ColumnHeader columnHeaderOption;
        private System.Windows.Forms.ColumnHeader columnHeaderBezeichnung;
    }
}
