/*
 * Lets the user pick a command, see its parameters with their current values, and replace a value
 * by selecting one of that parameter's listed options. All command data is hard-coded inside
 * FunArrEnumWert as strings whose fields are joined by '÷'. There are parameter rows (name, value,
 * third column), option rows (parameter position, value, caption) and three Yes/No flags. Each of
 * the three event handlers passes the selected command text and the name of the array it wants,
 * and the method rebuilds every table on each call before returning one of them or null. The
 * handlers write a chosen value only into the parameter list view row.
 */
namespace NestSw {
    using System;
    using System.Windows.Forms;
    using Microsoft.VisualBasic.CompilerServices;

    public partial class FormNest01 : Form
    {
        /// <summary>
        /// Refers to the application's default settings object. FunArrEnumWert reads template and
        /// table path settings from it while building the commands that need them, so those strings
        /// are produced anew on every call.
        /// </summary>
        private readonly Properties.Settings setTing = Properties.Settings.Default;

        /// <summary>
        /// InitializeComponent must run first, because the handlers below use comboBoxCommand, the
        /// two list views and the three check boxes that it creates.
        /// </summary>
        public FormNest01()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Shows the chosen command's parameters and its three Yes/No flags. A command whose data
        /// cannot be built leaves the lists empty and the flags unchecked.
        /// </summary>
        private void comboBoxCommand_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Both lists are cleared before the lookup. An unknown command or a failed build
            // therefore leaves them empty rather than still showing the previous command's rows.
            // Clearing listViewWert also drops options that belonged to a parameter of the old
            // command.
            listViewParameter.Items.Clear();
            listViewWert.Items.Clear();
            // SelectedItem is cast to string, so a non-string item would make the cast throw. A
            // null selection falls to the default case of the command switch and yields null. Each
            // of these two calls rebuilds the command's full tables, and intEnum 0 only affects
            // the option list, which neither request returns.
            Array arrEnum = FunArrEnumWert((string)comboBoxCommand.SelectedItem, 0, "ArrEnum");
            Array arrTyp = FunArrEnumWert((string)comboBoxCommand.SelectedItem, 0, "ArrTyp");
            if (arrEnum != null)
            {
                // Each element has the form name÷value÷third, so splitting it yields the three
                // columns of one row. For example, "Toleranz Typ÷0÷ ." becomes the columns
                // "Toleranz Typ", "0" and " .". A row's position in the list later selects its
                // options, so rows are added in array order.
                foreach (string strParameter in arrEnum)
                {
                    listViewParameter.Items.Add(new ListViewItem(strParameter.Split('÷')));
                }
            }
            // The flags array has three Yes/No entries in the order checkBoxTeil,
            // checkBoxBaugruppe, checkBoxZeichnung, and only the exact text "Yes" checks a box.
            // When arrTyp is null, && stops before GetValue and every box is cleared. For
            // "Dokument ExcludeFromCutList" the flags are Yes, No, No, so only checkBoxTeil ends
            // up checked.
            checkBoxTeil.Checked = arrTyp != null && (string)arrTyp.GetValue(0) == "Yes";
            checkBoxBaugruppe.Checked = arrTyp != null && (string)arrTyp.GetValue(1) == "Yes";
            checkBoxZeichnung.Checked = arrTyp != null && (string)arrTyp.GetValue(2) == "Yes";
        }

        /// <summary>
        /// Shows the options of the selected parameter; its position is the parameter's number.
        /// </summary>
        private void listViewParameter_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Cleared before the guard, so removing the parameter selection also empties the
            // option list.
            listViewWert.Items.Clear();
            // SelectedIndexChanged also fires when a selection is removed, and then
            // SelectedIndices is empty and index 0 cannot be read.
            if (listViewParameter.SelectedIndices.Count == 0)
            {
                return;
            }
            // The selected row's position is passed as intEnum, and FunArrEnumWert keeps only
            // option strings whose first field equals it. For "Bemassung Toleranz", selecting
            // "Welle" at position 2 keeps entries 22 to 31. This yields values f6 to h8 and a 0~0
            // row.
            Array arrWert = FunArrEnumWert((string)comboBoxCommand.SelectedItem, listViewParameter.SelectedIndices[0], "ArrEnumWert");
            // arrWert is null when no option carries this position or when the build threw. The
            // option list then stays empty.
            if (arrWert != null)
            {
                foreach (string strWert in arrWert)
                {
                    // Each returned option string is value÷caption, so the first column holds the
                    // value that listViewWert_SelectedIndexChanged copies and the second holds the
                    // caption. For example, "1÷0~0÷ nicht aktualisieren÷ ." arrives as "0~0÷ nicht
                    // aktualisieren".
                    listViewWert.Items.Add(new ListViewItem(strWert.Split('÷')));
                }
            }
        }

        /// <summary>
        /// Puts the chosen option's value into the selected parameter's row and redraws the list.
        /// </summary>
        private void listViewWert_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Both selections are needed. An option picked with no parameter row selected has
            // nowhere to go, and this handler also runs when an option is deselected, leaving
            // SelectedItems empty.
            if (listViewWert.SelectedItems.Count == 0 || listViewParameter.SelectedItems.Count == 0)
            {
                return;
            }
            // An item's Text is its first column, which is the option's value field. It replaces
            // column 1 of the parameter row, while the name and the third column stay as they
            // were. Choosing h7 for the row "Welle, 0~0, ." turns it into "Welle, h7, .". The text
            // is copied as is, with no check of any kind.
            listViewParameter.SelectedItems[0].SubItems[1].Text = listViewWert.SelectedItems[0].Text;
            listViewParameter.Invalidate();
        }

        /// <summary>
        /// Builds the tables for the command named ComName and returns one of them, chosen by
        /// strArrName. "ArrEnum" gives the parameter rows, "ArrTyp" the three Yes/No flags, and
        /// "ArrEnumWert" the options of parameter number intEnum. All strings are recreated on each
        /// call, so nothing carries over between calls except the settings read through setTing.
        /// The result is null for an unknown command, an unknown strArrName, a parameter without
        /// options, or any exception while building.
        /// </summary>
        private Array FunArrEnumWert(string ComName, int intEnum, string strArrName)
        {
            // Only the final switch assigns this variable. The default case, an unmatched
            // strArrName and the catch block therefore all return null.
            Array functionReturnValue = null;
            try
            {
                // These one-element starting arrays never reach the loops. Every command case
                // assigns new arrays before its break, and the default case returns before they
                // are read.
                string[] arrTemp = new string[1];
                string[] arrTemp_eA = new string[1];
                string[] arrTemp_fA;
                string[] arrTemp1, arrTemp2;

                // i is shared by both conversion loops as the index of the last filled slot, and
                // each loop resets it to -1 before starting.
                int i;
                string[] set;

                // Matching uses the exact command text, including spaces, umlauts and letter case.
                // A combo box item differing in any character falls to the default case, and every
                // list stays empty.
                switch (ComName)
                {
                    // This parameter row has four fields. The conversion loop keeps only the first
                    // three, so it is shown with True in the third column. Its single option has
                    // the same value as the row, so choosing it changes nothing.
                    case "Bohrungsassistent Farbe Löschen":
                        arrTemp_fA = new string[] { "Yes", "Yes", "No" };
                        arrTemp = new string[] { "Bohrungsassistent Farbe Löschen÷Nicht zu konfigurieren÷True÷ ." };
                        arrTemp_eA = new string[] { "0÷Nicht zu konfigurieren÷ ." };
                        break;

                    case "Bohrungsassistent Farbe":
                        arrTemp_fA = new string[] { "Yes", "Yes", "No" };
                        // The 71 entries are parameters 0 to 70. The colour loop below runs
                        // intBohrungstyp from 0 to 70 for exactly this count, so adding or removing
                        // a hole type means changing that loop bound and the 1278 size together.
                        arrTemp = new string[71];
                        // The leading number in each name, such as 10 here, is display text only.
                        // Options are matched by array position, so "25 - Bohrung Durch" at
                        // position 15 lists the option entries whose prefix is 15, which are slots
                        // 270 to 287.
                        arrTemp[0] = "10 - Stirnsenkung Bohrung Blind÷255.000.255÷ .";
                        arrTemp[1] = "11 - Stirnsenkung Bohrung Blind Senke Mitte÷255.000.255÷ .";
                        arrTemp[2] = "12 - Stirnsenkung Bohrung Blind Senke Oben÷255.000.255÷ .";
                        arrTemp[3] = "13 - Stirnsenkung Bohrung Blind Senke Mitte Oben÷255.000.255÷ .";
                        arrTemp[4] = "14 - Stirnsenkung Bohrung Durch÷255.000.255÷ .";
                        arrTemp[5] = "15 - Stirnsenkung Bohrung Durch Senke Unten÷255.000.255÷ .";
                        arrTemp[6] = "16 - Stirnsenkung Bohrung Durch Senke Mitte÷255.000.255÷ .";
                        arrTemp[7] = "17 - Stirnsenkung Bohrung Durch  Senke Mitte Unten÷255.000.255÷ .";
                        arrTemp[8] = "18 - Stirnsenkung Bohrung Durch Senke Oben÷255.000.255÷ .";
                        arrTemp[9] = "19 - Stirnsenkung Bohrung Durch Senke Oben Unten÷255.000.255÷ .";
                        arrTemp[10] = "20 - Stirnsenkung Bohrung Durch Senke Oben Mitte÷255.000.255÷ .";
                        arrTemp[11] = "21 - Stirnsenkung Bohrung Durch Senke Oben Mitte  Unten÷255.000.255÷ .";
                        arrTemp[12] = "22 - Bohrung Blind÷000.175.175÷ .";
                        arrTemp[13] = "23 - Bohrung Blind Senke Oben÷000.127.255÷ .";
                        arrTemp[14] = "24 - Formsenkung Blind÷000.127.255÷ .";
                        // The value -1.-1.-1 is the same text that the "Farbe Entfernen" option of
                        // each hole type writes. This row therefore starts as if that option had
                        // been chosen, and the same holds for "72 - Langloch" at position 62.
                        arrTemp[15] = "25 - Bohrung Durch÷-1.-1.-1÷ .";
                        arrTemp[16] = "26 - Bohrung Senke Unten÷000.127.255÷ .";
                        arrTemp[17] = "27 - Bohrung Senke Oben÷000.127.255÷ .";
                        arrTemp[18] = "28 - Bohrung Senke Oben Unten÷000.127.255÷ .";
                        arrTemp[19] = "29 - Senkbohrung Durch÷000.127.255÷ .";
                        arrTemp[20] = "30 - Senkbohrung Senke Unten÷000.127.255÷ .";
                        arrTemp[21] = "31 - Gewindebohrung Blind÷255.255.000÷ .";
                        arrTemp[22] = "32 - Gewindebohrung Blind Senke Oben÷255.255.000÷ .";
                        arrTemp[23] = "33 - Gewindebohrung Durch÷255.255.000÷ .";
                        arrTemp[24] = "34 - Gewindebohrung Durch Senke Unten÷255.255.000÷ .";
                        arrTemp[25] = "35 - Gewindebohrung Durch Senke Oben÷255.255.000÷ .";
                        arrTemp[26] = "36 - Gewindebohrung Durch Senke Oben Unten÷255.255.000÷ .";
                        arrTemp[27] = "37 - Rohr Gewindebohrung Blind÷255.255.000÷ .";
                        arrTemp[28] = "38 - Rohr Gewindebohrung Blind Senke Oben÷255.255.000÷ .";
                        arrTemp[29] = "39 - Rohr Gewindebohrung Durch÷255.255.000÷ .";
                        arrTemp[30] = "40 - Rohr Gewindebohrung Durch Unten÷255.255.000÷ .";
                        arrTemp[31] = "41 - Rohr Gewindebohrung Durch Oben÷255.255.000÷ .";
                        arrTemp[32] = "42 - Rohr Gewindebohrung Durch Oben Unten÷255.255.000÷ .";
                        arrTemp[33] = "43 - Formsenkung Blind Ohne Vertiefung÷000.127.255÷ .";
                        arrTemp[34] = "44 - Formsenkung  Durch Ohne Vertiefung÷000.127.255÷ .";
                        arrTemp[35] = "45 - Formsenkung  Durch Ohne Vertiefung Senke Unten÷000.127.255÷ .";
                        arrTemp[36] = "46 - Gewindebohrung Blind Kosmetisch÷255.255.000÷ .";
                        arrTemp[37] = "47 - Gewindebohrung Kosmetisch Blind Senke Oben÷255.255.000÷ .";
                        arrTemp[38] = "48 - Gewindebohrung Kosmetisch Durch÷255.255.000÷ .";
                        arrTemp[39] = "49 - Gewindebohrung Kosmetisch Durch Senke Oben÷255.255.000÷ .";
                        arrTemp[40] = "50 - Gewindebohrung Kosmetisch Durch Senke Unten÷255.255.000÷ .";
                        arrTemp[41] = "51 - Gewindebohrung Kosmetisch Durch Senke Oben Unten÷255.255.000÷ .";
                        arrTemp[42] = "52 - Gewindebohrung Durch÷255.255.000÷ .";
                        arrTemp[43] = "53 - Gewindebohrung Durch Senke Oben÷255.255.000÷ .";
                        arrTemp[44] = "54 - Gewindebohrung Durch Senke Unten÷255.255.000÷ .";
                        arrTemp[45] = "55 - Gewindebohrung Durch Senke Oben Unten÷255.255.000÷ .";
                        arrTemp[46] = "56 - Gewindebohrung Blind÷255.255.000÷ .";
                        arrTemp[47] = "57 - Stirnsenkung Langloch Blind÷255.000.255÷ .";
                        arrTemp[48] = "58 - Stirnsenkung Langloch  Blind Senke Mitte÷255.000.255÷ .";
                        arrTemp[49] = "59 - Stirnsenkung Langloch  Blind Senke Oben÷255.000.255÷ .";
                        arrTemp[50] = "60 - Stirnsenkung Langloch  Blind Senke Oben Mitte÷255.000.255÷ .";
                        arrTemp[51] = "61 - Stirnsenkung Langloch  Durch÷255.000.255÷ .";
                        arrTemp[52] = "62 - Stirnsenkung Langloch  Durch Senke Unten÷255.000.255÷ .";
                        arrTemp[53] = "63 - Stirnsenkung Langloch  Durch Senke Mitte÷255.000.255÷ .";
                        arrTemp[54] = "64 - Stirnsenkung Langloch  Durch Senke Mitte Unten÷255.000.255÷ .";
                        arrTemp[55] = "65 - Stirnsenkung Langloch  Durch Senke Oben÷255.000.255÷ .";
                        arrTemp[56] = "66 - Stirnsenkung Langloch  Durch Senke Oben Unten÷255.000.255÷ .";
                        arrTemp[57] = "67 - Stirnsenkung Langloch  Durch Senke Oben Mitte÷255.000.255÷ .";
                        arrTemp[58] = "68 - Stirnsenkung Langloch  Durch Senke Oben Mitte Unten÷255.000.255÷ .";
                        arrTemp[59] = "69 - Langloch Blind÷000.255.000÷ .";
                        arrTemp[60] = "70 - Langloch Blind Senke Oben÷000.255.000÷ .";
                        arrTemp[61] = "71 - Senklangloch Blind÷000.255.000÷ .";
                        arrTemp[62] = "72 - Langloch÷-1.-1.-1÷ .";
                        arrTemp[63] = "73 - Langloch Senke Oben÷255.255.000÷ .";
                        arrTemp[64] = "74 - Langloch Senke Bottom÷255.255.000÷ .";
                        arrTemp[65] = "75 - Langloch Senke Oben Unten÷255.255.000÷ .";
                        arrTemp[66] = "76 - Formsenkung Langloch Durch÷000.127.255÷ .";
                        arrTemp[67] = "77 - Formsenkung Langloch Durch Senke Unten÷000.127.255÷ .";
                        arrTemp[68] = "78 - Formsenkung Langloch Blind ohne Vertiefung÷000.127.255÷ .";
                        arrTemp[69] = "79 - Formsenkung Langloch Blind mit Vertiefung÷000.127.255÷ .";
                        arrTemp[70] = "90 - Formsenkung Langloch Blind ohne Vertiefung Senke Unten÷000.127.255÷ .";

                        // 1278 = 71 × 18, which is one block of 18 colour options for each of the
                        // 71 parameters with no spare slot. The conversion loop at the end splits
                        // every element, so no slot may stay empty.
                        arrTemp_eA = new string[1278];
                        int intSlot, intBohrungstyp = 0;
                        do
                        {
                            // The block for parameter intBohrungstyp starts at
                            // 18 × intBohrungstyp. For example, intBohrungstyp = 2 fills slots 36
                            // to 53. The 18 assignments that follow must stay 18, or the blocks
                            // overlap or leave null slots, and a null slot makes the Split below
                            // throw.
                            intSlot = 18 * intBohrungstyp;
                            // Adding the int to a string produces the prefix text. For
                            // intBohrungstyp = 5 this slot receives "5÷0~0÷ Farbe nicht Ändern",
                            // whose prefix later compares equal to intEnum 5.
                            arrTemp_eA[intSlot] = intBohrungstyp + "÷0~0÷ Farbe nicht Ändern";
                            intSlot++;
                            arrTemp_eA[intSlot] = intBohrungstyp + "÷-1.-1.-1÷ Farbe Entfernen";
                            intSlot++;
                            arrTemp_eA[intSlot] = intBohrungstyp + "÷175.255.175÷ Olivegrün";
                            intSlot++;
                            arrTemp_eA[intSlot] = intBohrungstyp + "÷255.175.175÷ Rosa";
                            intSlot++;
                            arrTemp_eA[intSlot] = intBohrungstyp + "÷095.000.000÷ Rotbraun";
                            intSlot++;
                            arrTemp_eA[intSlot] = intBohrungstyp + "÷255.190.070÷ Honiggelb";
                            intSlot++;
                            arrTemp_eA[intSlot] = intBohrungstyp + "÷095.095.175÷ Blau 1";
                            intSlot++;
                            arrTemp_eA[intSlot] = intBohrungstyp + "÷095.000.095÷ Lila";
                            intSlot++;
                            arrTemp_eA[intSlot] = intBohrungstyp + "÷000.000.255÷ Blau";
                            intSlot++;
                            arrTemp_eA[intSlot] = intBohrungstyp + "÷000.000.095÷ Dunkelblau";
                            intSlot++;
                            arrTemp_eA[intSlot] = intBohrungstyp + "÷255.255.000÷ Gelb";
                            intSlot++;
                            arrTemp_eA[intSlot] = intBohrungstyp + "÷255.175.000÷ Orange 1";
                            intSlot++;
                            arrTemp_eA[intSlot] = intBohrungstyp + "÷255.095.000÷ Orange 2";
                            intSlot++;
                            arrTemp_eA[intSlot] = intBohrungstyp + "÷255.000.255÷ Magente";
                            intSlot++;
                            arrTemp_eA[intSlot] = intBohrungstyp + "÷000.175.175÷ Cyan";
                            intSlot++;
                            arrTemp_eA[intSlot] = intBohrungstyp + "÷000.127.255÷ Hellblau";
                            intSlot++;
                            arrTemp_eA[intSlot] = intBohrungstyp + "÷255.255.255÷ Weis";
                            intSlot++;
                            // No intSlot++ follows the last slot of a block, because the next pass
                            // recomputes intSlot from 18 × intBohrungstyp, so the counter never
                            // carries across blocks. For intBohrungstyp = 70 this slot is 1277,
                            // the array's last index.
                            arrTemp_eA[intSlot] = intBohrungstyp + "÷000.000.000÷ Rot-Grün-Blau (0-255)";
                            intBohrungstyp++;
                        }
                        while (intBohrungstyp <= 70);
                        break;

                    case "Anmerkungen bearbeiten":
                        // Flags No, No, Yes: of the three check boxes, only checkBoxZeichnung is
                        // checked for this command.
                        arrTemp_fA = new string[] { "No", "No", "Yes" };
                        arrTemp = new string[20];
                        // Position 0 is matched by the three identical entries written by hand
                        // below, so selecting this row lists the same option three times.
                        // Positions 1 to 19 get their True, False and Ungebundene groups from the
                        // loop.
                        arrTemp[0] = "Ohne Bedeutung÷Ohne Bedeutung÷ Ohne Bedeutung";
                        arrTemp[1] = "swCThread÷Ungebundene÷ .";
                        arrTemp[2] = "swDatumTag÷Ungebundene÷ .";
                        arrTemp[3] = "swDatumTargetSym÷Ungebundene÷ .";
                        arrTemp[4] = "swDisplayDimension÷Ungebundene÷ .";
                        arrTemp[5] = "swGTol÷Ungebundene÷ .";
                        arrTemp[6] = "swNote÷Ungebundene÷ .";
                        arrTemp[7] = "swSFSymbol÷Ungebundene÷ .";
                        arrTemp[8] = "swWeldSymbol÷Ungebundene÷ .";
                        arrTemp[9] = "swCustomSymbol÷Ungebundene÷ .";
                        arrTemp[10] = "swDowelSym÷Ungebundene÷ .";
                        arrTemp[11] = "swLeader÷Ungebundene÷ .";
                        arrTemp[12] = "swBlock÷Ungebundene÷ .";
                        arrTemp[13] = "swCenterMarkSym÷Ungebundene÷ .";
                        arrTemp[14] = "swTableAnnotation÷Ungebundene÷ .";
                        arrTemp[15] = "swCenterLine÷Ungebundene÷ .";
                        arrTemp[16] = "swDatumOrigin÷Ungebundene÷ .";
                        arrTemp[17] = "swWeldBeadSymbol÷Ungebundene÷ .";
                        arrTemp[18] = "swRevisionCloud÷Ungebundene÷ .";
                        arrTemp[19] = "swPMIOnly÷Ungebundene÷ .";

                        // Only slots 0 to 2 are set before the resize. Slots 3 to 8 stay null
                        // until the loop below writes groups 1 and 2 into them.
                        arrTemp_eA = new string[9];
                        arrTemp_eA[0] = "0÷Ohne Bedeutung÷.";
                        arrTemp_eA[1] = "0÷Ohne Bedeutung÷.";
                        arrTemp_eA[2] = "0÷Ohne Bedeutung÷.";

                        // Array.Resize keeps slots 0 to 2 and extends the array to 60 = 3 × 20,
                        // one group of three for each parameter.
                        Array.Resize(ref arrTemp_eA, 60);
                        // Starts at 1 because group 0 was written by hand. The last pass is for
                        // 19, so groups 1 to 19 cover slots 3 to 59 and no slot is left null for
                        // the Split at the end.
                        int intAnmerkung = 1;
                        do
                        {
                            // Group intAnmerkung occupies slots 3·intAnmerkung to
                            // 3·intAnmerkung+2. For example, intAnmerkung = 19 fills 57 to 59, the
                            // last slot of the 60.
                            arrTemp_eA[3 * intAnmerkung] = intAnmerkung + "÷False÷ nicht löschen";
                            arrTemp_eA[3 * intAnmerkung + 1] = intAnmerkung + "÷True÷ alle löschen";
                            arrTemp_eA[3 * intAnmerkung + 2] = intAnmerkung + "÷Ungebundene÷ Nur ungebundene löschen";
                            intAnmerkung++;
                        }
                        while (intAnmerkung <= 19);
                        break;

                    case "Ansicht Tangentiale Kante":
                        arrTemp_fA = new string[] { "No", "No", "Yes" };
                        // Two parameters. Position 0 takes the entries with prefix 0, which are
                        // three values from 0 to 2. Position 1 takes those with prefix 1, which
                        // are eight values from 0 to 7.
                        arrTemp = new string[2];
                        arrTemp[0] = "KantenTyp÷1÷ .";
                        arrTemp[1] = "LinieTyp÷0÷ .";

                        // The text after the second '÷', such as swTangentEdgesHidden, is only the
                        // caption shown in the second column. The value copied into a row is the
                        // bare number before it.
                        arrTemp_eA = new string[11];
                        arrTemp_eA[0] = "0÷0÷swTangentEdgesHidden";
                        arrTemp_eA[1] = "0÷1÷swTangentEdgesVisibleAndFonted";
                        arrTemp_eA[2] = "0÷2÷swTangentEdgesVisible";
                        arrTemp_eA[3] = "1÷0÷swLineCONTINUOUS";
                        arrTemp_eA[4] = "1÷1÷swLineHIDDEN";
                        arrTemp_eA[5] = "1÷2÷swLinePHANTOM";
                        arrTemp_eA[6] = "1÷3÷swLineCHAIN";
                        arrTemp_eA[7] = "1÷4÷swLineCENTER";
                        arrTemp_eA[8] = "1÷5÷swLineSTITCH";
                        arrTemp_eA[9] = "1÷6÷swLineCHAINTHICK";
                        arrTemp_eA[10] = "1÷7÷swLineDEFAULT";
                        break;

                    case "Bemassung Toleranz":
                        arrTemp_fA = new string[] { "No", "No", "Yes" };
                        // Eight parameters at positions 0 to 7. Each has options below, from
                        // twelve for Toleranz Typ down to two for Klammern anzeigen.
                        arrTemp = new string[8];
                        arrTemp[0] = "Toleranz Typ÷0÷ .";
                        arrTemp[1] = "Bohrung÷0~0÷ .";
                        arrTemp[2] = "Welle÷0~0÷ .";
                        arrTemp[3] = "Min Wert÷1÷ .";
                        arrTemp[4] = "Max Wert÷1÷ .";
                        arrTemp[5] = "Klassifizierung÷0÷ .";
                        arrTemp[6] = "Anpassen der Anzeigeart÷3÷ .";
                        arrTemp[7] = "Klammern anzeigen÷False÷ .";

                        // All 77 slots are assigned in order. Matching scans every slot and
                        // compares the prefix, so the grouping by prefix only aids reading. An
                        // entry's place in the array does not decide which parameter shows it.
                        arrTemp_eA = new string[77];
                        arrTemp_eA[0] = "0÷0÷ Keine";
                        arrTemp_eA[1] = "0÷1÷ Grundlegend";
                        arrTemp_eA[2] = "0÷2÷ Zweiseitig";
                        arrTemp_eA[3] = "0÷3÷ Limit";
                        arrTemp_eA[4] = "0÷4÷ Symmetrisch +- MaxValue";
                        arrTemp_eA[5] = "0÷5÷ Min";
                        arrTemp_eA[6] = "0÷6÷ Max";
                        arrTemp_eA[7] = "0÷7÷ Passung";
                        arrTemp_eA[8] = "0÷8÷ Passung mit Toleranz";
                        arrTemp_eA[9] = "0÷9÷ Passung nur Toleranz";
                        arrTemp_eA[10] = "0÷10÷ swTolBLOCK";
                        arrTemp_eA[11] = "0÷11÷ swTolGeneral";
                        // Values such as F6 are plain text for the value column, and nothing here
                        // checks them against the chosen Toleranz Typ.
                        arrTemp_eA[12] = "1÷F6÷ .";
                        arrTemp_eA[13] = "1÷G6÷ .";
                        arrTemp_eA[14] = "1÷H6÷ .";
                        arrTemp_eA[15] = "1÷F7÷ .";
                        arrTemp_eA[16] = "1÷G7÷ .";
                        arrTemp_eA[17] = "1÷H7÷ .";
                        arrTemp_eA[18] = "1÷F8÷ .";
                        arrTemp_eA[19] = "1÷G8÷ .";
                        arrTemp_eA[20] = "1÷H8÷ .";
                        // This entry has four fields. The option loop keeps fields 1 and 2, so it
                        // is listed as 0~0 with caption " nicht aktualisieren", and the trailing "
                        // ." is dropped.
                        arrTemp_eA[21] = "1÷0~0÷ nicht aktualisieren÷ .";
                        arrTemp_eA[22] = "2÷f6÷ .";
                        arrTemp_eA[23] = "2÷g6÷ .";
                        arrTemp_eA[24] = "2÷h6÷ .";
                        arrTemp_eA[25] = "2÷f7÷ .";
                        arrTemp_eA[26] = "2÷g7÷ .";
                        arrTemp_eA[27] = "2÷h7÷ .";
                        arrTemp_eA[28] = "2÷f8÷ .";
                        arrTemp_eA[29] = "2÷g8÷ .";
                        arrTemp_eA[30] = "2÷h8÷ .";
                        arrTemp_eA[31] = "2÷0~0÷ nicht aktualisieren÷ .";
                        arrTemp_eA[32] = "3÷0.1÷ .";
                        arrTemp_eA[33] = "3÷0.2÷ .";
                        arrTemp_eA[34] = "3÷0.3÷ .";
                        arrTemp_eA[35] = "3÷0.4÷ .";
                        arrTemp_eA[36] = "3÷0.5÷ .";
                        arrTemp_eA[37] = "3÷0.6÷ .";
                        arrTemp_eA[38] = "3÷0.7÷ .";
                        arrTemp_eA[39] = "3÷0.8÷ .";
                        arrTemp_eA[40] = "3÷1÷ .";
                        arrTemp_eA[41] = "3÷2÷ .";
                        arrTemp_eA[42] = "3÷3÷ .";
                        arrTemp_eA[43] = "3÷4÷ .";
                        arrTemp_eA[44] = "3÷5÷ .";
                        arrTemp_eA[45] = "3÷6÷ .";
                        arrTemp_eA[46] = "3÷7÷ .";
                        arrTemp_eA[47] = "3÷8÷ .";
                        arrTemp_eA[48] = "3÷9÷ .";
                        arrTemp_eA[49] = "3÷10÷ .";
                        arrTemp_eA[50] = "4÷0.1÷ .";
                        arrTemp_eA[51] = "4÷0.2÷ .";
                        arrTemp_eA[52] = "4÷0.3÷ .";
                        arrTemp_eA[53] = "4÷0.4÷ .";
                        arrTemp_eA[54] = "4÷0.5÷ .";
                        arrTemp_eA[55] = "4÷0.6÷ .";
                        arrTemp_eA[56] = "4÷0.7÷ .";
                        arrTemp_eA[57] = "4÷0.8÷ .";
                        arrTemp_eA[58] = "4÷1÷ .";
                        arrTemp_eA[59] = "4÷2÷ .";
                        arrTemp_eA[60] = "4÷3÷ .";
                        arrTemp_eA[61] = "4÷4÷ .";
                        arrTemp_eA[62] = "4÷5÷ .";
                        arrTemp_eA[63] = "4÷6÷ .";
                        arrTemp_eA[64] = "4÷7÷ .";
                        arrTemp_eA[65] = "4÷8÷ .";
                        arrTemp_eA[66] = "4÷9÷ .";
                        arrTemp_eA[67] = "4÷10÷ .";
                        arrTemp_eA[68] = "5÷0÷ Benutzerdefiniert";
                        arrTemp_eA[69] = "5÷1÷ Spielpassung";
                        arrTemp_eA[70] = "5÷2÷ Übergangspassung";
                        arrTemp_eA[71] = "5÷3÷ Übermaßpassung";
                        arrTemp_eA[72] = "6÷1÷ Geschichtet mit Linienanzeige";
                        arrTemp_eA[73] = "6÷2÷ Geschichtet ohne Linienanzeige";
                        arrTemp_eA[74] = "6÷3÷ Linear";
                        arrTemp_eA[75] = "7÷True÷ .";
                        arrTemp_eA[76] = "7÷False÷ .";
                        break;

                    case "Bemassung Text":
                        arrTemp_fA = new string[] { "No", "No", "Yes" };
                        // Five parameters. Positions 3 and 4 each have a single option, entries 27
                        // and 28, so their option lists contain only the 0~0 row.
                        arrTemp = new string[5];
                        arrTemp[0] = "Nur Text÷0~0÷ .";
                        arrTemp[1] = "Prefix÷0~0÷ .";
                        arrTemp[2] = "Suffix÷0~0÷ .";
                        arrTemp[3] = "Text oben÷0~0÷ .";
                        arrTemp[4] = "Text unten÷0~0÷ .";

                        arrTemp_eA = new string[29];
                        arrTemp_eA[0] = "0÷0~0÷ nicht aktualisieren÷ .";
                        // Values in angle brackets are stored and copied as ordinary text; this
                        // code does not interpret them.
                        arrTemp_eA[1] = "1÷<MOD-BOX>÷ .";
                        arrTemp_eA[2] = "1÷<HOLE-SINK>÷ .";
                        arrTemp_eA[3] = "1÷<HOLE-SPOT>÷ .";
                        arrTemp_eA[4] = "1÷<MOD-DIAM>÷ .";
                        arrTemp_eA[5] = "1÷<MOD-DEG>÷ .";
                        arrTemp_eA[6] = "1÷<MOD-PM>÷ .";
                        arrTemp_eA[7] = "1÷<MOD-CL>÷ .";
                        arrTemp_eA[8] = "1÷<MOD-BOX>÷ .";
                        arrTemp_eA[9] = "1÷<HOLE-SINK>÷ .";
                        arrTemp_eA[10] = "1÷<HOLE-SPOT>÷ .";
                        arrTemp_eA[11] = "1÷<HOLE-DEPTH>÷ .";
                        arrTemp_eA[12] = "1÷x45<MOD-DEG>÷ .";
                        arrTemp_eA[13] = "1÷0~0÷ nicht aktualisieren÷ .";
                        arrTemp_eA[14] = "2÷<MOD-BOX>÷ .";
                        arrTemp_eA[15] = "2÷<HOLE-SINK>÷ .";
                        arrTemp_eA[16] = "2÷<HOLE-SPOT>÷ .";
                        arrTemp_eA[17] = "2÷<MOD-DIAM>÷ .";
                        arrTemp_eA[18] = "2÷<MOD-DEG>÷ .";
                        arrTemp_eA[19] = "2÷<MOD-PM>÷ .";
                        arrTemp_eA[20] = "2÷<MOD-CL>÷ .";
                        arrTemp_eA[21] = "2÷<MOD-BOX>÷ .";
                        arrTemp_eA[22] = "2÷<HOLE-SINK>÷ .";
                        arrTemp_eA[23] = "2÷<HOLE-SPOT>÷ .";
                        arrTemp_eA[24] = "2÷<HOLE-DEPTH>÷ .";
                        arrTemp_eA[25] = "2÷x45<MOD-DEG>÷ .";
                        arrTemp_eA[26] = "2÷0~0÷ nicht aktualisieren÷ .";
                        arrTemp_eA[27] = "3÷0~0÷ nicht aktualisieren÷ .";
                        arrTemp_eA[28] = "4÷0~0÷ nicht aktualisieren÷ .";
                        break;

                    case "Bemassung Pfeilseite":
                        arrTemp_fA = new string[] { "No", "No", "Yes" };
                        // Six parameters. The five Anpassung rows each get the values 5, 10 and 15
                        // under prefixes 1 to 5, and their third column shows the " %" taken from
                        // the row string.
                        arrTemp = new string[6];
                        arrTemp[0] = "Pfeilseite÷5÷ .";
                        arrTemp[1] = "Anpassung A0÷5÷ %";
                        arrTemp[2] = "Anpassung A1÷5÷ %";
                        arrTemp[3] = "Anpassung A2÷5÷ %";
                        arrTemp[4] = "Anpassung A3÷5÷ %";
                        arrTemp[5] = "Anpassung A4÷5÷ %";

                        arrTemp_eA = new string[21];
                        arrTemp_eA[0] = "0÷0÷ Innen - Always inside";
                        arrTemp_eA[1] = "0÷1÷ Außen - Always outside";
                        arrTemp_eA[2] = "0÷2÷ Innen oder Außen (Auto)";
                        arrTemp_eA[3] = "0÷3÷ Nach Dokument";
                        arrTemp_eA[4] = "0÷4÷ Wie es ist";
                        arrTemp_eA[5] = "0÷5÷ An Bemassungswert und Ansichtmaßstab anpassen";
                        arrTemp_eA[6] = "1÷5÷ %";
                        arrTemp_eA[7] = "1÷10÷ %";
                        arrTemp_eA[8] = "1÷15÷ %";
                        arrTemp_eA[9] = "2÷5÷ %";
                        arrTemp_eA[10] = "2÷10÷ %";
                        arrTemp_eA[11] = "2÷15÷ %";
                        arrTemp_eA[12] = "3÷5÷ %";
                        arrTemp_eA[13] = "3÷10÷ %";
                        arrTemp_eA[14] = "3÷15÷ %";
                        arrTemp_eA[15] = "4÷5÷ %";
                        arrTemp_eA[16] = "4÷10÷ %";
                        arrTemp_eA[17] = "4÷15÷ %";
                        arrTemp_eA[18] = "5÷5÷ %";
                        arrTemp_eA[19] = "5÷10÷ %";
                        arrTemp_eA[20] = "5÷15÷ %";
                        break;

                    case "Bemassung Text zentrieren":
                        arrTemp_fA = new string[] { "No", "No", "Yes" };
                        // One parameter whose two options both carry prefix 0, so selecting the
                        // only row lists True and False.
                        arrTemp = new string[1];
                        arrTemp[0] = "Zentriert÷True÷ .";

                        arrTemp_eA = new string[2];
                        arrTemp_eA[0] = "0÷True÷ Zentriert";
                        arrTemp_eA[1] = "0÷False÷ nicht Zentriert";
                        break;

                    case "Bemassung Pfeile Typ":
                        arrTemp_fA = new string[] { "No", "No", "Yes" };
                        // Position 0 offers True and False. Positions 1 and 2 each offer values 0
                        // to 10 with the same captions, and only their prefixes keep the two lists
                        // apart.
                        arrTemp = new string[3];
                        arrTemp[0] = "UseDoc÷True÷ .";
                        arrTemp[1] = "Arrow1÷1÷ .";
                        arrTemp[2] = "Arrow2÷1÷ .";

                        arrTemp_eA = new string[24];
                        arrTemp_eA[0] = "0÷True÷ Dokumenteinstelung";
                        arrTemp_eA[1] = "0÷False÷ nicht Dokumenteinstelung";
                        arrTemp_eA[2] = "1÷0÷ No fill";
                        arrTemp_eA[3] = "1÷1÷ Filled";
                        arrTemp_eA[4] = "1÷2÷ Slash";
                        arrTemp_eA[5] = "1÷3÷ Filled circle";
                        arrTemp_eA[6] = "1÷4÷ No fill circle";
                        arrTemp_eA[7] = "1÷5÷ Wide";
                        arrTemp_eA[8] = "1÷6÷ ISO wide";
                        arrTemp_eA[9] = "1÷7÷ GOST standard";
                        arrTemp_eA[10] = "1÷8÷ Filled top only";
                        arrTemp_eA[11] = "1÷9÷ Filled bottom only";
                        arrTemp_eA[12] = "1÷10÷ None";
                        arrTemp_eA[13] = "2÷0÷ No fill";
                        arrTemp_eA[14] = "2÷1÷ Filled";
                        arrTemp_eA[15] = "2÷2÷ Slash";
                        arrTemp_eA[16] = "2÷3÷ Filled circle";
                        arrTemp_eA[17] = "2÷4÷ No fill circle";
                        arrTemp_eA[18] = "2÷5÷ Wide";
                        arrTemp_eA[19] = "2÷6÷ ISO wide";
                        arrTemp_eA[20] = "2÷7÷ GOST standard";
                        arrTemp_eA[21] = "2÷8÷ Filled top only";
                        arrTemp_eA[22] = "2÷9÷ Filled bottom only";
                        arrTemp_eA[23] = "2÷10÷ None";
                        break;

                    case "Bemassung Genauigkeit":
                        arrTemp_fA = new string[] { "No", "No", "Yes" };
                        // Positions 1 to 4 each take nine options, the values 0 to 7 plus 0~0, and
                        // the caption shows a decimal step. For example, value 3 carries the
                        // caption 0.001.
                        arrTemp = new string[5];
                        arrTemp[0] = "UseDoc÷False÷ .";
                        arrTemp[1] = "Primary÷2÷ .";
                        arrTemp[2] = "Dual÷4÷ .";
                        arrTemp[3] = "PrimaryTol÷3÷ .";
                        arrTemp[4] = "DualTol÷6÷ .";

                        arrTemp_eA = new string[38];
                        arrTemp_eA[0] = "0÷True÷ Dokumenteinstelung";
                        arrTemp_eA[1] = "0÷False÷ nicht Dokumenteinstelung";
                        arrTemp_eA[2] = "1÷0÷0";
                        arrTemp_eA[3] = "1÷1÷0.1";
                        arrTemp_eA[4] = "1÷2÷0.01";
                        arrTemp_eA[5] = "1÷3÷0.001";
                        arrTemp_eA[6] = "1÷4÷0.0001";
                        arrTemp_eA[7] = "1÷5÷0.00001";
                        arrTemp_eA[8] = "1÷6÷0.000001";
                        arrTemp_eA[9] = "1÷7÷0.0000001";
                        arrTemp_eA[10] = "1÷0~0÷ nicht aktualisieren";
                        arrTemp_eA[11] = "2÷0÷0";
                        arrTemp_eA[12] = "2÷1÷0.1";
                        arrTemp_eA[13] = "2÷2÷0.01";
                        arrTemp_eA[14] = "2÷3÷0.001";
                        arrTemp_eA[15] = "2÷4÷0.0001";
                        arrTemp_eA[16] = "2÷5÷0.00001";
                        arrTemp_eA[17] = "2÷6÷0.000001";
                        arrTemp_eA[18] = "2÷7÷0.0000001";
                        arrTemp_eA[19] = "2÷0~0÷ nicht aktualisieren";
                        arrTemp_eA[20] = "3÷0÷0";
                        arrTemp_eA[21] = "3÷1÷0.1";
                        arrTemp_eA[22] = "3÷2÷0.01";
                        arrTemp_eA[23] = "3÷3÷0.001";
                        arrTemp_eA[24] = "3÷4÷0.0001";
                        arrTemp_eA[25] = "3÷5÷0.00001";
                        arrTemp_eA[26] = "3÷6÷0.000001";
                        arrTemp_eA[27] = "3÷7÷0.0000001";
                        arrTemp_eA[28] = "3÷0~0÷ nicht aktualisieren";
                        arrTemp_eA[29] = "4÷0÷0";
                        arrTemp_eA[30] = "4÷1÷0.1";
                        arrTemp_eA[31] = "4÷2÷0.01";
                        arrTemp_eA[32] = "4÷3÷0.001";
                        arrTemp_eA[33] = "4÷4÷0.0001";
                        arrTemp_eA[34] = "4÷5÷0.00001";
                        arrTemp_eA[35] = "4÷6÷0.000001";
                        arrTemp_eA[36] = "4÷7÷0.0000001";
                        arrTemp_eA[37] = "4÷0~0÷ nicht aktualisieren";
                        break;

                    case "SpeichernAlsNeu":
                        arrTemp_fA = new string[] { "Yes", "Yes", "No" };
                        // Three parameters, each with exactly two options under its own prefix 0,
                        // 1 or 2.
                        arrTemp = new string[3];
                        arrTemp[0] = "Zeichnung speichern÷True÷ .";
                        arrTemp[1] = "Speichern in÷Im zuletzt verwendeten Ordner÷ .";
                        arrTemp[2] = "Nur schreibgeschutzte Dokumente÷True÷ .";

                        arrTemp_eA = new string[6];
                        arrTemp_eA[0] = "0÷True÷ Zeichnung speichern";
                        arrTemp_eA[1] = "0÷False÷ Zeichnung nicht speichern";
                        arrTemp_eA[2] = "1÷In demselben Ordner÷ .";
                        arrTemp_eA[3] = "1÷Im zuletzt verwendeten Ordner÷ .";
                        arrTemp_eA[4] = "2÷True÷ schreibgeschutzte Dokumente speichern";
                        arrTemp_eA[5] = "2÷False÷ schreibgeschutzte Dokumente nicht speichern";
                        break;

                    case "Dokument Anzeigestatus Normteile":
                        arrTemp_fA = new string[] { "Yes", "Yes", "No" };
                        // Nine parameters at positions 0 to 8, each matched by two or three option
                        // entries below. Positions 3 to 5 each pair one preset text with a 0~0
                        // entry.
                        arrTemp = new string[9];
                        arrTemp[0] = "Andere Anzeigestatus löschen÷True÷ .";
                        arrTemp[1] = "Unterbaugruppe bearbeiten÷False÷ .";
                        arrTemp[2] = "IsFastener÷True÷ .";
                        arrTemp[3] = "Anzeigestatus 1÷normal÷ .";
                        arrTemp[4] = "Anzeigestatus 2÷ohne normteile muster÷ .";
                        arrTemp[5] = "Anzeigestatus 3÷ohne normteile÷ .";
                        arrTemp[6] = "Anzeigestatus Aktiv÷1÷ .";
                        arrTemp[7] = "Anzeigestatus Teile÷Anzeigestatus1÷ .";
                        arrTemp[8] = "Autorisiert durch÷EspDate÷ .";

                        arrTemp_eA = new string[20];
                        arrTemp_eA[0] = "0÷True÷Andere Anzeigestatus löschen";
                        arrTemp_eA[1] = "0÷False÷Andere Anzeigestatus nicht  löschen";
                        arrTemp_eA[2] = "1÷True÷Unterbaugruppe bearbeiten";
                        arrTemp_eA[3] = "1÷False÷Unterbaugruppe nicht bearbeiten";
                        arrTemp_eA[4] = "2÷True÷IsFastener Teile einbeziehen";
                        arrTemp_eA[5] = "2÷False÷IsFastener Teile nicht einbeziehen";
                        arrTemp_eA[6] = "3÷normal÷ Text unten schreiben um zu ändern";
                        arrTemp_eA[7] = "3÷0~0÷ nicht aktualisieren";
                        arrTemp_eA[8] = "4÷ohne normteile muster÷ Text unten schreiben um zu ändern";
                        arrTemp_eA[9] = "4÷0~0÷ nicht aktualisieren";
                        arrTemp_eA[10] = "5÷ohne normteile÷ Text unten schreiben um zu ändern";
                        arrTemp_eA[11] = "5÷0~0÷ nicht aktualisieren";
                        arrTemp_eA[12] = "6÷1÷ Anzeigestatus 1 Aktiv";
                        arrTemp_eA[13] = "6÷2÷ Anzeigestatus 2 Aktiv";
                        arrTemp_eA[14] = "6÷3÷ Anzeigestatus 3 Aktiv";
                        arrTemp_eA[15] = "7÷0~0÷ nicht aktualisieren";
                        arrTemp_eA[16] = "7÷Anzeigestatus1÷ .";
                        arrTemp_eA[17] = "7÷ajakuljoutlookde÷ .";
                        arrTemp_eA[18] = "8÷MyPass÷ .";
                        arrTemp_eA[19] = "8÷EspDate÷ .";
                        break;

                    case "Dokument Zeichnung Struktur":
                        arrTemp_fA = new string[] { "No", "No", "Yes" };
                        // A single parameter whose only option has the same value as the row, so
                        // choosing it leaves the row unchanged.
                        arrTemp = new string[1];
                        arrTemp[0] = "Dokument Zeichnung Struktur÷Nicht zu konfigurieren÷ .";

                        arrTemp_eA = new string[1];
                        arrTemp_eA[0] = "0÷Nicht zu konfigurieren÷ .";
                        break;

                    case "Dokument ExcludeFromCutList":
                        arrTemp_fA = new string[] { "Yes", "No", "No" };
                        // Flags Yes, No, No. The row has four fields and loses the fourth in the
                        // conversion loop, so True shows in the third column.
                        arrTemp = new string[1];
                        arrTemp[0] = "ExcludeFromCutList÷Nicht zu konfigurieren÷True÷ .";

                        arrTemp_eA = new string[1];
                        arrTemp_eA[0] = "0÷Nicht zu konfigurieren÷ .";
                        break;

                    case "Dokument Blatt einstellen":
                        arrTemp_fA = new string[] { "No", "No", "Yes" };
                        arrTemp = new string[6];
                        arrTemp[0] = "Blattname÷0~0÷ nicht aktualisieren";
                        arrTemp[1] = "Blatt Grosse÷3÷ .";
                        arrTemp[2] = "Vorlage Grosse÷3÷ .";
                        // Application.StartupPath and the setting text are joined by plain
                        // concatenation with no separator added. The path is exactly the two
                        // strings one after the other. A setting containing '÷' would split the
                        // row into extra fields, and only the first three are kept.
                        arrTemp[3] = "Blatt Vorlage÷" + Application.StartupPath + setTing.VorlageA3 + "÷ .";
                        arrTemp[4] = "Blattmaßstab anpassen÷True÷ .";
                        arrTemp[5] = "Ansichtmaßstab anpassen÷True÷ .";

                        arrTemp_eA = new string[30];
                        arrTemp_eA[0] = "0÷0~0÷ nicht aktualisieren";
                        arrTemp_eA[1] = "1÷0÷ Blatt A0";
                        arrTemp_eA[2] = "1÷1÷ Blatt A1";
                        arrTemp_eA[3] = "1÷2÷ Blatt A2";
                        arrTemp_eA[4] = "1÷3÷ Blatt A3";
                        arrTemp_eA[5] = "1÷4÷ Blatt A4";
                        arrTemp_eA[6] = "1÷5÷ Blatt A4 Vertikal";
                        arrTemp_eA[7] = "1÷100÷ nicht aktualisieren";
                        arrTemp_eA[8] = "2÷0÷ Vorlage A0";
                        arrTemp_eA[9] = "2÷1÷ Vorlage A1";
                        arrTemp_eA[10] = "2÷2÷ Vorlage A2";
                        arrTemp_eA[11] = "2÷3÷ Vorlage A3";
                        arrTemp_eA[12] = "2÷4÷ Vorlage A4";
                        arrTemp_eA[13] = "2÷5÷ Vorlage A4 Vertikal";
                        arrTemp_eA[14] = "2÷100÷ nicht aktualisieren";
                        // Options 15 to 20 build six template paths the same way, so all of them
                        // follow the current settings each time this command is built.
                        arrTemp_eA[15] = "3÷" + Application.StartupPath + setTing.VorlageA0 + "÷ .";
                        arrTemp_eA[16] = "3÷" + Application.StartupPath + setTing.VorlageA1 + "÷ .";
                        arrTemp_eA[17] = "3÷" + Application.StartupPath + setTing.VorlageA2 + "÷ .";
                        arrTemp_eA[18] = "3÷" + Application.StartupPath + setTing.VorlageA3 + "÷ .";
                        arrTemp_eA[19] = "3÷" + Application.StartupPath + setTing.VorlageA4_H + "÷ .";
                        arrTemp_eA[20] = "3÷" + Application.StartupPath + setTing.VorlageA4_V + "÷ .";
                        arrTemp_eA[21] = "3÷0~0÷ nicht aktualisieren";
                        arrTemp_eA[22] = "4÷True÷ Automatisch vergrößern oder verkleinern";
                        arrTemp_eA[23] = "4÷False÷ Blattmaßstab nicht anpassen";
                        arrTemp_eA[24] = "4÷Vergr÷ Blattmaßstab  vergrößern";
                        arrTemp_eA[25] = "4÷Verkl÷ Blattmaßstab verkleinern";
                        arrTemp_eA[26] = "5÷True÷ Automatisch vergrößern oder verkleinern (Benutzerdefinierter Maßstab)";
                        arrTemp_eA[27] = "5÷False÷ Ansichtmaßstab nicht anpassen (Benutzerdefinierter Maßstab)";
                        arrTemp_eA[28] = "5÷Vergr÷ Ansichtmaßstab  vergrößern (Benutzerdefinierter Maßstab)";
                        arrTemp_eA[29] = "5÷Verkl÷ Ansichtmaßstab verkleinern (Benutzerdefinierter Maßstab)";
                        break;

                    case "Dokument ausblenden einblenden":
                        arrTemp_fA = new string[] { "Yes", "Yes", "Yes" };
                        // 27 rows whose third field holds a number instead of " .". It shows in
                        // the third column, and the handlers above only ever write column 1.
                        arrTemp = new string[27];
                        arrTemp[0] = "Komponentenbeschriftungen÷False÷575";
                        arrTemp[1] = "Beschriftungen oberster Ebene÷False÷197";
                        arrTemp[2] = "Achsen÷False÷4";
                        arrTemp[3] = "Temporäre Achsen÷False÷7";
                        arrTemp[4] = "Kameras÷False÷314";
                        arrTemp[5] = "Massenmittelpunkt÷False÷529";
                        arrTemp[6] = "Begranzungsrahmen÷False÷684";
                        arrTemp[7] = "Koordinatensysteme÷False÷13";
                        arrTemp[8] = "Bezugselemente-Referenzrahmen÷False÷618";
                        arrTemp[9] = "Kurven÷False÷195";
                        arrTemp[10] = "Bemassungsnamen÷False÷76";
                        arrTemp[11] = "Beleuchtung÷False÷313";
                        arrTemp[12] = "Ursprünge÷False÷6";
                        arrTemp[13] = "Ebene÷False÷5";
                        arrTemp[14] = "Aktivierte Schnittebenen÷False÷374";
                        arrTemp[15] = "Punkte÷False÷219";
                        arrTemp[16] = "Leitungsführungspunkte÷False÷19";
                        arrTemp[17] = "Skizzen÷True÷196";
                        arrTemp[18] = "Skizzenbemaßungen÷True÷616";
                        arrTemp[19] = "Sketch Planes÷False÷664";
                        arrTemp[20] = "Skizzenbeziehungen÷True÷229";
                        arrTemp[21] = "Schweißnaht÷False÷665";
                        arrTemp[22] = "Schweißnaht÷False÷665";
                        arrTemp[23] = "Fehler bei Beschriftungsverknüpfung÷False÷347";
                        arrTemp[24] = "Verknüpfungsvariablen Beschriftung÷False÷348";
                        arrTemp[25] = "Markierungen÷False÷662";
                        arrTemp[26] = "Grid÷False÷57";

                        // 81 = 3 × 27, which is three options (0~0, True, False) for each of the
                        // 27 rows, all written by the loop below.
                        arrTemp_eA = new string[81];
                        int intElement = 0;
                        do
                        {
                            // Each parameter intElement gets slots 3·intElement to
                            // 3·intElement+2. For example, intElement = 26 fills 78 to 80.
                            arrTemp_eA[3 * intElement] = intElement + "÷0~0÷ nicht aktualisieren";
                            arrTemp_eA[3 * intElement + 1] = intElement + "÷True÷ einblenden";
                            arrTemp_eA[3 * intElement + 2] = intElement + "÷False÷ ausblenden";
                            intElement++;
                        }
                        while (intElement <= 26);
                        break;

                    case "Dokument Einblenden Alles":
                        arrTemp_fA = new string[] { "Yes", "Yes", "Yes" };
                        arrTemp = new string[1];
                        arrTemp[0] = "Einblenden Alles÷True÷ .";

                        arrTemp_eA = new string[2];
                        arrTemp_eA[0] = "0÷True÷ Einblenden Alles";
                        arrTemp_eA[1] = "0÷False÷ Ausblenden Alles";
                        break;

                    case "Dokument Eigenschaften":
                        arrTemp_fA = new string[] { "Yes", "Yes", "Yes" };
                        // 16 parameters. Positions 0 to 4 each have a True and a False option.
                        // Positions 6, 8, 10, 12 and 14 have only a single 0~0 option.
                        arrTemp = new string[16];
                        arrTemp[0] = "Konfiguration-Alle÷True÷ .";
                        arrTemp[1] = "Konfiguration-abgeleitete÷False÷ .";
                        arrTemp[2] = "Konfiguration-Benutzerdefiniert÷False÷ .";
                        arrTemp[3] = "Konfiguration-Standard÷False÷ .";
                        arrTemp[4] = "Abgeleitete-StandardSM-FLAT-PATTERN÷False÷ .";
                        arrTemp[5] = "Konfigurationen÷0~0÷ .";
                        arrTemp[6] = "Eigenschaften Name÷GrundMakro÷ .";
                        arrTemp[7] = "DataTyp÷30÷ .";
                        arrTemp[8] = "Text1÷   Material: ÷ .";
                        arrTemp[9] = "Wert1÷SW-Material@÷ .";
                        arrTemp[10] = "Text2÷---÷ .";
                        arrTemp[11] = "Wert2÷0~0÷ .";
                        arrTemp[12] = "Text3÷Gewicht: ÷ .";
                        arrTemp[13] = "Wert3÷SW-Mass@÷ .";
                        arrTemp[14] = "Text4÷0~0÷ .";
                        arrTemp[15] = "Wert4÷0~0÷ .";

                        arrTemp_eA = new string[49];
                        arrTemp_eA[0] = "0÷True÷ Alle";
                        arrTemp_eA[1] = "0÷False÷ Alle";
                        arrTemp_eA[2] = "1÷True÷ Alle - abgeleitete";
                        arrTemp_eA[3] = "1÷False÷ Alle - abgeleitete";
                        arrTemp_eA[4] = "2÷True÷ Benutzerdefinierte";
                        arrTemp_eA[5] = "2÷False÷ Benutzerdefiniert";
                        arrTemp_eA[6] = "3÷True÷ Standard";
                        arrTemp_eA[7] = "3÷False÷ Standard";
                        arrTemp_eA[8] = "4÷True÷ StandardSM-FLAT - PATTERN (Blechteile)";
                        arrTemp_eA[9] = "4÷False÷ StandardSM-FLAT - PATTERN (Blechteile)";
                        arrTemp_eA[10] = "5÷0~0÷ nicht aktualisieren oder unten schreiben";
                        arrTemp_eA[11] = "5÷AktKonf÷ Nur aktive Konfiguration";
                        arrTemp_eA[12] = "6÷0~0÷ nicht aktualisieren oder unten schreiben";
                        // The type values are numeric codes kept as text. The row's starting value
                        // 30 is the same text as the value of the "Text" option.
                        arrTemp_eA[13] = "7÷64÷ Datum";
                        arrTemp_eA[14] = "7÷5÷ Nummer doppelt";
                        arrTemp_eA[15] = "7÷3÷ Nummer";
                        arrTemp_eA[16] = "7÷30÷ Text";
                        arrTemp_eA[17] = "7÷0÷ nicht definiert";
                        arrTemp_eA[18] = "7÷11÷ YesOrNo";
                        arrTemp_eA[19] = "8÷0~0÷ Text-1 nicht aktualisieren oder unten schreiben";
                        arrTemp_eA[20] = "9÷0~0÷ nicht eingeben";
                        arrTemp_eA[21] = "9÷ActDocName÷ Dokumentname";
                        arrTemp_eA[22] = "9÷Dicke÷ nur Blechteile";
                        arrTemp_eA[23] = "9÷SW-Density@÷ .";
                        arrTemp_eA[24] = "9÷SW-Mass@÷ .";
                        arrTemp_eA[25] = "9÷SW-Material@÷ .";
                        arrTemp_eA[26] = "9÷SW-SurfaceArea@÷ .";
                        arrTemp_eA[27] = "9÷SW-Volume@÷ .";
                        arrTemp_eA[28] = "10÷0~0÷ nicht aktualisieren oder unten schreiben";
                        arrTemp_eA[29] = "11÷0~0÷ nicht eingeben";
                        arrTemp_eA[30] = "11÷Dicke÷ .";
                        arrTemp_eA[31] = "11÷SW-Density@÷ .";
                        arrTemp_eA[32] = "11÷SW-Mass@÷ .";
                        arrTemp_eA[33] = "11÷SW-Material@÷ .";
                        arrTemp_eA[34] = "11÷SW-SurfaceArea@÷ .";
                        arrTemp_eA[35] = "12÷0~0÷ nicht aktualisieren oder unten schreiben";
                        arrTemp_eA[36] = "13÷0~0÷ nicht eingeben";
                        arrTemp_eA[37] = "13÷Dicke÷ .";
                        arrTemp_eA[38] = "13÷SW-Density@÷ .";
                        arrTemp_eA[39] = "13÷SW-Mass@÷ .";
                        arrTemp_eA[40] = "13÷SW-Material@÷ .";
                        arrTemp_eA[41] = "13÷SW-SurfaceArea@÷ .";
                        arrTemp_eA[42] = "14÷0~0÷ nicht aktualisieren oder unten schreiben";
                        arrTemp_eA[43] = "15÷0~0÷ nicht eingeben";
                        arrTemp_eA[44] = "15÷Dicke÷ .";
                        arrTemp_eA[45] = "15÷SW-Density@÷ .";
                        arrTemp_eA[46] = "15÷SW-Mass@÷ .";
                        arrTemp_eA[47] = "15÷SW-Material@÷ .";
                        arrTemp_eA[48] = "15÷SW-SurfaceArea@÷ .";
                        break;

                    case "Dokument Eigenschaften aus Tabelle":
                        arrTemp_fA = new string[] { "Yes", "Yes", "Yes" };
                        // The first six parameters and options 0 to 11 repeat those of "Dokument
                        // Eigenschaften" character for character. They are separate copies, so
                        // editing one list leaves the other as it was.
                        arrTemp = new string[9];
                        arrTemp[0] = "Konfiguration-Alle÷True÷ .";
                        arrTemp[1] = "Konfiguration-abgeleitete÷False÷ .";
                        arrTemp[2] = "Konfiguration-Benutzerdefiniert÷False÷ .";
                        arrTemp[3] = "Konfiguration-Standard÷False÷ .";
                        arrTemp[4] = "Abgeleitete-StandardSM-FLAT-PATTERN÷False÷ .";
                        arrTemp[5] = "Konfigurationen÷0~0÷ .";
                        arrTemp[6] = "Tabellenname÷Tabelle A÷ .";
                        arrTemp[7] = "Werte überschreiben÷True÷ .";
                        arrTemp[8] = "Andere Eigenschaften löschen÷True÷ .";

                        arrTemp_eA = new string[19];
                        arrTemp_eA[0] = "0÷True÷ Alle";
                        arrTemp_eA[1] = "0÷False÷ Alle";
                        arrTemp_eA[2] = "1÷True÷ Alle - abgeleitete";
                        arrTemp_eA[3] = "1÷False÷ Alle - abgeleitete";
                        arrTemp_eA[4] = "2÷True÷ Benutzerdefinierte";
                        arrTemp_eA[5] = "2÷False÷ Benutzerdefiniert";
                        arrTemp_eA[6] = "3÷True÷ Standard";
                        arrTemp_eA[7] = "3÷False÷ Standard";
                        arrTemp_eA[8] = "4÷True÷ StandardSM-FLAT - PATTERN (Blechteile)";
                        arrTemp_eA[9] = "4÷False÷ StandardSM-FLAT - PATTERN (Blechteile)";
                        arrTemp_eA[10] = "5÷0~0÷ nicht aktualisieren oder unten schreiben";
                        arrTemp_eA[11] = "5÷AktKonf÷ Nur aktive Konfiguration";
                        arrTemp_eA[12] = "6÷Tabelle A÷ .";
                        arrTemp_eA[13] = "6÷Tabelle B÷ .";
                        arrTemp_eA[14] = "6÷Tabelle C÷ .";
                        arrTemp_eA[15] = "7÷True÷ Vorhandene Eigenschaften überschreiben÷ .";
                        arrTemp_eA[16] = "7÷False÷ Vorhandene Eigenschaften nicht überschreiben÷ .";
                        arrTemp_eA[17] = "8÷True÷ Andere Eigenschaften löschen÷ .";
                        arrTemp_eA[18] = "8÷False÷ Andere Eigenschaften nicht löschen÷ .";
                        break;

                    case "SetUserPreferenceInteger":
                        arrTemp_fA = new string[] { "Yes", "Yes", "Yes" };
                        // One parameter with a single option, whose value 100 differs from the
                        // row's starting value 0.
                        arrTemp = new string[1];
                        arrTemp[0] = "swLineFontTangentEdgesStyle÷0÷ .";

                        arrTemp_eA = new string[1];
                        arrTemp_eA[0] = "0÷100÷ Set 100";
                        break;

                    case "Komponente der Baugruppe speichern":
                        arrTemp_fA = new string[] { "No", "Yes", "No" };
                        arrTemp = new string[1];
                        arrTemp[0] = "Ordner aktualisieren÷True÷ .";

                        arrTemp_eA = new string[2];
                        // The value field here is "True " with a trailing space. Split keeps
                        // spaces, so choosing this option writes "True " into the row, and that is
                        // not the same text as the row's starting "True".
                        arrTemp_eA[0] = "0÷True ÷ Ordner aktualisieren";
                        arrTemp_eA[1] = "0÷False ÷  Ordner nicht aktualisieren";
                        break;

                    case "GewindeSpeichern":
                        arrTemp_fA = new string[] { "Yes", "No", "No" };
                        arrTemp = new string[2];
                        arrTemp[0] = "STEP 3D÷True÷ .";
                        arrTemp[1] = "PDF 2D÷True÷ .";

                        arrTemp_eA = new string[4];
                        arrTemp_eA[0] = "0÷True ÷ STEP speichern";
                        arrTemp_eA[1] = "0÷False ÷ STEP nicht  speichern";
                        arrTemp_eA[2] = "1÷True ÷ PDF 2D speichern";
                        arrTemp_eA[3] = "1÷False ÷ PDF 2D nicht  speichern";
                        break;

                    case "Modelldokumentart":
                        arrTemp_fA = new string[] { "Yes", "Yes", "No" };
                        arrTemp = new string[2];
                        arrTemp[0] = "Eigenschaften÷-x-÷ .";
                        arrTemp[1] = "Eigenschaften Blechdicke÷-x-÷ .";
                        // Both options carry the same -x- value the rows start with, one per
                        // prefix 0 and 1.
                        arrTemp_eA = new string[] { "0÷-x-÷ Text unten schreiben um zu ändern", "1÷-x-÷ Text unten schreiben um zu ändern" };
                        break;

                    case "Stückliste mit Ansichten verbinden":
                        arrTemp_fA = new string[] { "No", "No", "Yes" };
                        arrTemp = new string[1];
                        arrTemp[0] = "Stückliste mit Ansichten verbinden÷Nicht zu konfigurieren÷ .";

                        arrTemp_eA = new string[1];
                        arrTemp_eA[0] = "0÷Nicht zu konfigurieren÷ .";
                        break;

                    case "Stückliste Einfügen":
                        arrTemp_fA = new string[] { "No", "No", "Yes" };
                        // 17 parameters at positions 0 to 16. Each is matched by between one and
                        // nine option entries below, and position 5 has only the single Ansicht
                        // entry.
                        arrTemp = new string[17];
                        arrTemp[0] = "Ankerpunkt verwenden÷True÷ .";
                        arrTemp[1] = "Pos-X÷0÷ .";
                        arrTemp[2] = "Pos-Y÷0÷ .";
                        arrTemp[3] = "AnchorType÷2÷ .";
                        arrTemp[4] = "Stückliste Type÷2÷ .";
                        arrTemp[5] = "Configuration÷Ansicht÷ .";
                        arrTemp[6] = "TableTemplate÷" + Application.StartupPath + setTing.StListeA + "÷ .";
                        arrTemp[7] = "Hidden÷False÷ .";
                        arrTemp[8] = "Nummerierung÷1÷ .";
                        arrTemp[9] = "Detaillierte Schnittliste÷False÷ .";
                        arrTemp[10] = "Baugruppenanordnung folgen÷True÷ .";
                        arrTemp[11] = "Als eine Positionsnummer anzeigen÷True÷ .";
                        arrTemp[12] = "Vorhandene Stückliste löschen÷True÷ .";
                        arrTemp[13] = "Bereich÷Blatt÷ .";
                        arrTemp[14] = "Alle Ansichte÷True÷ .";
                        // Values such as Width-0.01 are stored and copied as text; this code does
                        // not evaluate the expression.
                        arrTemp[15] = "AnchorX÷Width-0.01÷ .";
                        arrTemp[16] = "AnchorY÷Height-0.01÷ .";

                        arrTemp_eA = new string[62];
                        arrTemp_eA[0] = "0÷True÷ Ankerpunkt verwenden";
                        arrTemp_eA[1] = "0÷False÷ Ankerpunkt nicht verwenden";
                        arrTemp_eA[2] = "1÷0÷ x Breite";
                        arrTemp_eA[3] = "1÷0.2÷ x Breite";
                        arrTemp_eA[4] = "1÷0.4÷ x Breite";
                        arrTemp_eA[5] = "1÷0.6÷ x Breite";
                        arrTemp_eA[6] = "1÷0.8÷ x Breite";
                        arrTemp_eA[7] = "1÷0.9÷ x Breite";
                        arrTemp_eA[8] = "1÷0.95÷ x Breite";
                        arrTemp_eA[9] = "1÷1.05÷ x Breite";
                        arrTemp_eA[10] = "1÷1.1÷ x Breite";
                        arrTemp_eA[11] = "2÷0÷ x Höhe";
                        arrTemp_eA[12] = "2÷0.1÷ x Höhe";
                        arrTemp_eA[13] = "2÷0.2÷ x Höhe";
                        arrTemp_eA[14] = "2÷0.4÷ x Höhe";
                        arrTemp_eA[15] = "2÷0.5÷ x Höhe";
                        arrTemp_eA[16] = "2÷0.6÷ x Höhe";
                        arrTemp_eA[17] = "2÷0.8÷ x Höhe";
                        arrTemp_eA[18] = "2÷0.9÷ x Höhe";
                        arrTemp_eA[19] = "2÷0.95÷ x Höhe";
                        arrTemp_eA[20] = "3÷1÷ TopLeft";
                        arrTemp_eA[21] = "3÷2÷ TopRight";
                        arrTemp_eA[22] = "3÷3÷ BottomLeft";
                        arrTemp_eA[23] = "3÷4÷ BottomRight";
                        arrTemp_eA[24] = "4÷1÷ Nur Teile";
                        arrTemp_eA[25] = "4÷2÷ Nur oberste Ebene";
                        arrTemp_eA[26] = "4÷3÷ Mit Einzug";
                        arrTemp_eA[27] = "5÷Ansicht÷ Konfiguration von der aktiven Ansicht";
                        arrTemp_eA[28] = "6÷" + Application.StartupPath + setTing.StListeA + "÷ .";
                        arrTemp_eA[29] = "6÷" + Application.StartupPath + setTing.StListeB + "÷ .";
                        arrTemp_eA[30] = "6÷" + Application.StartupPath + setTing.StListeC + "÷ .";
                        arrTemp_eA[31] = "7÷True÷ ausgeblendet";
                        arrTemp_eA[32] = "7÷False÷ nicht ausgeblendet";
                        arrTemp_eA[33] = "8÷0÷ Keine Nummerierung";
                        arrTemp_eA[34] = "8÷1÷ Detaillierte Nummerierung";
                        arrTemp_eA[35] = "8÷2÷ Grobnummerierung";
                        arrTemp_eA[36] = "8÷3÷ IndentedBOMNotSet";
                        arrTemp_eA[37] = "9÷True÷ mit Detaillierte Schnittliste";
                        arrTemp_eA[38] = "9÷False÷ ohne Detaillierte Schnittliste";
                        arrTemp_eA[39] = "10÷True÷ folgen";
                        arrTemp_eA[40] = "10÷False÷ nicht folgen";
                        arrTemp_eA[41] = "11÷True÷ eine Positionsnummer";
                        arrTemp_eA[42] = "11÷False÷ verschiedene Positionsnummer";
                        arrTemp_eA[43] = "12÷True÷ andere Stückliste löschen";
                        arrTemp_eA[44] = "12÷False÷ andere Stückliste nicht löschen";
                        arrTemp_eA[45] = "13÷Ansicht÷ aktive Ansicht";
                        arrTemp_eA[46] = "13÷Blatt÷ Aktives Blatt";
                        arrTemp_eA[47] = "13÷Dokument÷ Aktives Dokument";
                        arrTemp_eA[48] = "14÷True÷ Alle Ansichte mit Stückliste verknüpfen";
                        arrTemp_eA[49] = "14÷False÷ Ansichte mit Stückliste nicht verknüpfen";
                        arrTemp_eA[50] = "15÷0-0.01÷ Position";
                        arrTemp_eA[51] = "15÷0+0.01÷ Position";
                        arrTemp_eA[52] = "15÷Width-0.01÷ Position";
                        arrTemp_eA[53] = "15÷Width+0.01÷ Position";
                        arrTemp_eA[54] = "15÷Width*0.05÷ Position";
                        arrTemp_eA[55] = "15÷Width*0.95÷ Position";
                        arrTemp_eA[56] = "16÷0-0.01÷ Position";
                        arrTemp_eA[57] = "16÷0+0.01÷ Position";
                        arrTemp_eA[58] = "16÷Height-0.01÷ Position";
                        arrTemp_eA[59] = "16÷Height+0.01÷ Position";
                        arrTemp_eA[60] = "16÷Height*0.01÷ Position";
                        arrTemp_eA[61] = "16÷Height*0.95÷ Position";
                        break;

                    case "Speichern Schliessen Öffnen":
                        arrTemp_fA = new string[] { "Yes", "Yes", "Yes" };
                        // Three True/False parameters with identical option captions, told apart
                        // only by their prefixes 0, 1 and 2.
                        arrTemp = new string[3];
                        arrTemp[0] = "Speichern÷True÷ .";
                        arrTemp[1] = "Schliessen÷True÷ .";
                        arrTemp[2] = "Öffnen÷True÷ .";

                        arrTemp_eA = new string[6];
                        arrTemp_eA[0] = "0÷True÷ Wahr";
                        arrTemp_eA[1] = "0÷False÷ Falsch";
                        arrTemp_eA[2] = "1÷True÷ Wahr";
                        arrTemp_eA[3] = "1÷False÷ Falsch";
                        arrTemp_eA[4] = "2÷True÷ Wahr";
                        arrTemp_eA[5] = "2÷False÷ Falsch";
                        break;

                    case "Zeichnung Erstellung":
                        arrTemp_fA = new string[] { "Yes", "Yes", "No" };
                        // Rows 4 to 7 start with four different template paths built from
                        // StartupPath plus a setting. Any of those four paths can be chosen for
                        // each of these rows through the options below.
                        arrTemp = new string[9];
                        arrTemp[0] = "Begrenzungsrahmen löschen÷True÷ .";
                        arrTemp[1] = "Erste Ansicht÷Automatisch÷ .";
                        arrTemp[2] = "Mittelkreuze löschen÷True÷ .";
                        arrTemp[3] = "Bigebeschreibung hiden÷False÷ .";
                        arrTemp[4] = "Vorlage Teil÷" + Application.StartupPath + setTing.DrwDotTeil + "÷ .";
                        arrTemp[5] = "Vorlage Blech÷" + Application.StartupPath + setTing.DrwDotBlech + "÷ .";
                        arrTemp[6] = "Vorlage Bg ohne Bearbeitung÷" + Application.StartupPath + setTing.DrwDotBg + "÷ .";
                        arrTemp[7] = "Vorlage Bg mit Bearbeitung÷" + Application.StartupPath + setTing.DrwDotBgMitBearbeitung + "÷ .";
                        arrTemp[8] = "Autorisiert durch÷EspDate÷ .";

                        arrTemp_eA = new string[31];
                        arrTemp_eA[0] = "0÷True÷ Wahr";
                        arrTemp_eA[1] = "0÷False÷ Falsch";
                        arrTemp_eA[2] = "1÷Vorderseite÷ .";
                        arrTemp_eA[3] = "1÷Rückseite÷ .";
                        arrTemp_eA[4] = "1÷Oben÷ .";
                        arrTemp_eA[5] = "1÷Unten÷ .";
                        arrTemp_eA[6] = "1÷Rechts÷ .";
                        arrTemp_eA[7] = "1÷Links÷ .";
                        arrTemp_eA[8] = "1÷Automatisch÷ .";
                        arrTemp_eA[9] = "2÷True÷Löschen";
                        arrTemp_eA[10] = "2÷False÷Nicht löschen Löschen";
                        arrTemp_eA[11] = "3÷True÷ Hiden";
                        arrTemp_eA[12] = "3÷False÷ Nicht hiden";
                        // Options 13 to 28 repeat the same four paths once for each of prefixes 4
                        // to 7, and they are concatenated without a separator like the rows.
                        arrTemp_eA[13] = "4÷" + Application.StartupPath + setTing.DrwDotTeil + "÷ .";
                        arrTemp_eA[14] = "4÷" + Application.StartupPath + setTing.DrwDotBlech + "÷ .";
                        arrTemp_eA[15] = "4÷" + Application.StartupPath + setTing.DrwDotBg + "÷ .";
                        arrTemp_eA[16] = "4÷" + Application.StartupPath + setTing.DrwDotBgMitBearbeitung + "÷ .";
                        arrTemp_eA[17] = "5÷" + Application.StartupPath + setTing.DrwDotTeil + "÷ .";
                        arrTemp_eA[18] = "5÷" + Application.StartupPath + setTing.DrwDotBlech + "÷ .";
                        arrTemp_eA[19] = "5÷" + Application.StartupPath + setTing.DrwDotBg + "÷ .";
                        arrTemp_eA[20] = "5÷" + Application.StartupPath + setTing.DrwDotBgMitBearbeitung + "÷ .";
                        arrTemp_eA[21] = "6÷" + Application.StartupPath + setTing.DrwDotTeil + "÷ .";
                        arrTemp_eA[22] = "6÷" + Application.StartupPath + setTing.DrwDotBlech + "÷ .";
                        arrTemp_eA[23] = "6÷" + Application.StartupPath + setTing.DrwDotBg + "÷ .";
                        arrTemp_eA[24] = "6÷" + Application.StartupPath + setTing.DrwDotBgMitBearbeitung + "÷ .";
                        arrTemp_eA[25] = "7÷" + Application.StartupPath + setTing.DrwDotTeil + "÷ .";
                        arrTemp_eA[26] = "7÷" + Application.StartupPath + setTing.DrwDotBlech + "÷ .";
                        arrTemp_eA[27] = "7÷" + Application.StartupPath + setTing.DrwDotBg + "÷ .";
                        arrTemp_eA[28] = "7÷" + Application.StartupPath + setTing.DrwDotBgMitBearbeitung + "÷ .";
                        arrTemp_eA[29] = "8÷MyPass÷ .";
                        arrTemp_eA[30] = "8÷EspDate÷ .";
                        break;

                    case "DokumentPath":
                        arrTemp_fA = new string[] { "Yes", "Yes", "Yes" };
                        // Two True/False parameters, with options under prefixes 0 and 1.
                        arrTemp = new string[2];
                        arrTemp[0] = "Copy÷True÷ .";
                        arrTemp[1] = "Open÷True÷ .";

                        arrTemp_eA = new string[4];
                        arrTemp_eA[0] = "0÷True÷ Wahr";
                        arrTemp_eA[1] = "0÷False÷ Falsch";
                        arrTemp_eA[2] = "1÷True÷ Wahr";
                        arrTemp_eA[3] = "1÷False÷ Falsch";
                        break;

                    case "BlechStepSave":
                        arrTemp_fA = new string[] { "Yes", "No", "No" };
                        arrTemp = new string[8];
                        arrTemp[0] = "Dokument muss schreibgeschützt sein÷True÷ .";
                        // The export folder is a fixed absolute path written both in this row and
                        // in the first prefix-1 option below. Changing it means editing both
                        // strings.
                        arrTemp[1] = "Export Ordner÷C:\\Temp\\MakroBox\\BlechStepSave÷ .";
                        arrTemp[2] = "Export Unterordner÷Neutralformate÷ .";
                        arrTemp[3] = "Log File öffnen÷True÷ .";
                        arrTemp[4] = "WizardHoleFeatureData in Log File÷False÷ .";
                        arrTemp[5] = "STEP erstellen÷True÷ .";
                        arrTemp[6] = "Neues Teil öffnen÷False÷ .";
                        arrTemp[7] = "Autorisiert durch÷EspDate÷ .";

                        arrTemp_eA = new string[18];
                        arrTemp_eA[0] = "0÷True÷ Wahr";
                        arrTemp_eA[1] = "0÷False÷ Falsch";
                        arrTemp_eA[2] = "1÷C:\\Temp\\MakroBox\\BlechStepSave÷ .";
                        arrTemp_eA[3] = "1÷Dokument Ordner÷ .";
                        arrTemp_eA[4] = "1÷Makro Ordner÷ .";
                        arrTemp_eA[5] = "2÷0~0÷ nicht eingeben";
                        arrTemp_eA[6] = "2÷Dokument Name÷ .";
                        arrTemp_eA[7] = "2÷Neutralformate÷ .";
                        arrTemp_eA[8] = "3÷True÷ Wahr";
                        arrTemp_eA[9] = "3÷False÷ Falsch";
                        arrTemp_eA[10] = "4÷True÷ Wahr";
                        arrTemp_eA[11] = "4÷False÷ Falsch";
                        arrTemp_eA[12] = "5÷True÷ Wahr";
                        arrTemp_eA[13] = "5÷False÷ Falsch";
                        arrTemp_eA[14] = "6÷True÷ Wahr";
                        arrTemp_eA[15] = "6÷False÷ Falsch";
                        arrTemp_eA[16] = "7÷MyPass÷ .";
                        arrTemp_eA[17] = "7÷EspDate÷ .";
                        break;

                    // An unknown or null command returns here before either conversion loop runs,
                    // so the caller gets the same null as after a failure.
                    default:
                        return functionReturnValue;
                }

                // set collects the parameter rows, and i is the index of the last one filled. Both
                // are reset before the loop over arrTemp.
                set = null;
                i = -1;
                // GetUpperBound(0) is the last index, Length − 1, so j covers every parameter row.
                // For the 71 hole types k is 70.
                int k = arrTemp.GetUpperBound(0);
                for (int j = 0; j <= k; j++)
                {
                    // Index 2 must exist. A row with fewer than three fields throws at the
                    // concatenation below, a null row throws at Split, and either way the call
                    // returns null. Fields after the third are dropped.
                    arrTemp2 = arrTemp[j].Split('÷');
                    i++;
                    // Array.Resize copies the existing elements into an array one longer. It also
                    // accepts the initial null, so after the loop set has exactly one element per
                    // parameter.
                    Array.Resize(ref set, i + 1);
                    set[i] = arrTemp2[0]
                               + "÷"
                               + arrTemp2[1]
                               + "÷"
                               + arrTemp2[2];
                }

                // setE stays null when no option matches intEnum. That is how a parameter without
                // options reaches the caller as null.
                string[] setE = null;
                i = -1;
                int ke = arrTemp_eA.GetUpperBound(0);
                for (int je = 0; je <= ke; je++)
                {
                    // Every slot is split, including those of other parameters. A single null slot
                    // anywhere in arrTemp_eA therefore makes Split throw and empties the option
                    // list of every parameter of this command.
                    arrTemp1 = arrTemp_eA[je].Split('÷');
                    if (intEnum == Conversions.ToDouble(arrTemp1[0]))
                    {
                        i++;
                        Array.Resize(ref setE, i + 1);
                        // Field 0, the parameter number, is dropped and fields 1 and 2 are kept,
                        // so "2÷h7÷ ." becomes "h7÷ .". An option with only two fields throws
                        // here.
                        setE[i] = arrTemp1[1]
                                   + "÷"
                                   + arrTemp1[2];
                    }
                }

                // Only these three exact names are served. Any other strArrName leaves
                // functionReturnValue null, even though all tables were built.
                switch (strArrName)
                {
                    case "ArrEnum":
                        {
                            // The parameter rows do not depend on intEnum, so every value of it
                            // returns the same rows.
                            functionReturnValue = set;
                            break;
                        }

                    case "ArrEnumWert":
                        {
                            functionReturnValue = setE;
                            break;
                        }

                    case "ArrTyp":
                        {
                            // The flags skip both conversion loops and are returned as the case
                            // built them, three entries long.
                            functionReturnValue = arrTemp_fA;
                            break;
                        }
                }
            }
            catch (Exception)
            {
                // The caller sees only the null return value.
            }

            // Reached after the name switch or after the catch. In the second case the value is
            // still the null set at the start.
            return functionReturnValue;
        }
    }
}
