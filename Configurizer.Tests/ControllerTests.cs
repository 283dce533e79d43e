/*
 * Exercises the configurator end to end through cController, the way a form would use it. It reads
 * and builds catalogs, loads items from files or a PostgreSQL table, answers inputs through the
 * InputNeeded event or AcceptInput, and reads the results as ADODB recordsets. Each test makes its
 * own controller, because a controller keeps the loaded item, its pending inputs and its errors
 * between calls. Files the tests write go into fresh temp folders, so the sample catalog stays
 * unchanged. The database test needs a local server with an ItemDefs table that the current user
 * can write.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using ADODB;
using Configurizer;
using Npgsql;
using Xunit;

namespace Configurizer.Tests
{
    /// <summary>
    /// The configurator's calls as a caller such as Form1 makes them, on the sample catalog that is
    /// copied beside the program.
    /// </summary>
    public class ControllerTests
    {
        /// <summary>
        /// The test run's base folder holds cfzrItms.xml, Chair.xml and Desk.xml. OpenCatalogFile
        /// with no path reads this same folder, so both calls in the first test see one catalog.
        /// </summary>
        private static readonly string Sample = AppDomain.CurrentDomain.BaseDirectory;

        /// <summary>
        /// Builds a fresh controller and loads one sample item. LoadItemFromFile turns any read
        /// failure into an IOException that names the path, and the missing-file test relies on
        /// that message.
        /// </summary>
        private static cController Load(string file)
        {
            cController controller = new cController();
            controller.LoadItemFromFile(Path.Combine(Sample, file));
            return controller;
        }

        private static string TempFolder()
        {
            // A random name under the temp path gives each test its own empty folder, so a catalog
            // or item left by another run cannot change the result.
            string folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
            Directory.CreateDirectory(folder);
            return folder;
        }

        /// <summary>
        /// Runs a fresh pass through InputsNeeded and returns the single pending attribute with
        /// that name. Single throws if the attribute is not pending or appears twice, so a wrong
        /// state fails at once.
        /// </summary>
        private static cAttributeDef Pending(cController controller, string name) =>
            controller.InputsNeeded().Cast<cAttributeDef>().Single(a => a.Name == name);

        /// <summary>
        /// Names come in the order the pass added them, which is file order, so the order
        /// assertions depend on the item file.
        /// </summary>
        private static List<string> Names(cInputAttributeDefs inputs) => inputs.Cast<cAttributeDef>().Select(a => a.Name).ToList();

        private static List<string> Rows(Recordset rs)
        {
            var rows = new List<string>();
            // Reads from the current record to EOF and joins item, attribute and value with '|'.
            // An empty value leaves nothing after the last '|', as in 'Desk|Drawers|'.
            for (; !rs.EOF; rs.MoveNext()) rows.Add(rs.Fields["Item"].Value + "|" + rs.Fields["Attribute"].Value + "|" + rs.Fields["Value"].Value);
            return rows;
        }

        [Fact]
        public void OpenCatalogFileReadsTheCatalogOfAFolderOrOfTheProgram()
        {
            // The explicit folder and the default program folder must give the same two records in
            // file order. OpenCatalogFile hands the recordset back positioned on its first record.
            foreach (Recordset rs in new[] { new cController().OpenCatalogFile(Sample), new cController().OpenCatalogFile() })
            {
                var records = new List<string>();
                for (; !rs.EOF; rs.MoveNext()) records.Add(rs.Fields["Item_Name"].Value + "=" + rs.Fields["Filename"].Value);
                Assert.Equal(new[] { "Chair=Chair.xml", "Desk=Desk.xml" }, records);
            }
        }

        [Fact]
        public void OpenCatalogFileWithoutCatalogNamesWhereItLooked()
        {
            string folder = TempFolder();
            // The empty folder has no cfzrItms.xml, so Read wraps the load failure in an
            // IOException whose message carries the full path it tried.
            var ex = Assert.Throws<IOException>(() => new cController().OpenCatalogFile(folder));
            Assert.Contains(Path.Combine(folder, "cfzrItms.xml"), ex.Message);
        }

        [Fact]
        public void BuildCatalogFileListsTheItemFilesOfTheFolder()
        {
            string folder = TempFolder();
            // The copy is named Table.xml but its root still carries the Name Desk, which shows
            // that Item_Name comes from the file's content and Filename from the file's name.
            File.Copy(Path.Combine(Sample, "Desk.xml"), Path.Combine(folder, "Table.xml"));
            // The root of this file is not Item, so BuildCatalogFile leaves it out and the catalog
            // holds one record.
            File.WriteAllText(Path.Combine(folder, "Notes.xml"), "<Notes />");
            cController controller = new cController();
            controller.BuildCatalogFile(folder);
            Recordset rs = controller.OpenCatalogFile(folder);
            Assert.Equal(1, rs.RecordCount);
            Assert.Equal("Desk", rs.Fields["Item_Name"].Value);
            Assert.Equal("Table.xml", rs.Fields["Filename"].Value);
        }

        [Fact]
        public void LoadItemFromFileRefusesAMissingOrMalformedFile()
        {
            string broken = Path.Combine(TempFolder(), "Broken.xml");
            // The Item element is never closed, so loading fails as malformed XML rather than as a
            // missing file; both cases come back as IOException.
            File.WriteAllText(broken, "<Item Name='Broken'>");
            Assert.Contains("Missing.xml", Assert.Throws<IOException>(() => Load("Missing.xml")).Message);
            Assert.Contains(broken, Assert.Throws<IOException>(() => new cController().LoadItemFromFile(broken)).Message);
        }

        [Fact]
        public void ProcessItemRaisesInputNeededForEachInputAndTheOutputShowsTheItem()
        {
            cController controller = Load("Desk.xml");
            var asked = new List<string>();
            // InputNeeded passes the attribute by ref. The handler answers at once through
            // AcceptInput, so the pass that raised the event sees the answer and does not add the
            // attribute to Pending.
            controller.InputNeeded += (ref cAttributeDef a) =>
            {
                asked.Add(a.FullName());
                // Drawers gets False, which keeps the drawer unit off, so its Depth is never asked
                // and the output holds only the desk's three attributes.
                a.AcceptInput(a.Name == "Finish" ? "Walnut" : "False");
            };
            controller.ProcessItem();
            // Width is never asked, since it already has a value or a default that passes its
            // range. Finish comes before Drawers because that is their file order.
            Assert.Equal(new[] { "Desk[DSK-100].Finish", "Desk[DSK-100].Drawers" }, asked);
            Assert.Equal(0, controller.InputsNeeded().Count);
            // With no flags the output lists the item only once nothing is pending, and the hidden
            // Series stays out.
            Assert.Equal(new[] { "Desk|Width|120", "Desk|Finish|Walnut", "Desk|Drawers|False" }, Rows(controller.ItemDef.OutputRecordset()));
        }

        [Fact]
        public void InputsNeededListsWhatIsOpenAndAcceptInputTakesIt()
        {
            cController controller = Load("Desk.xml");
            // Before any answer only the desk's own inputs are listed; Depth appears only after
            // Drawers is answered True.
            Assert.Equal(new[] { "Finish", "Drawers" }, Names(controller.InputsNeeded()));
            Assert.Null(Pending(controller, "Finish").AcceptInput("Oak"));
            Assert.Null(Pending(controller, "Drawers").AcceptInput("True"));

            // The part's default breaks its rule, so it is asked with the default offered.
            cAttributeDef depth = Pending(controller, "Depth");
            Assert.True(depth.HasDefault);
            // CurrentValue falls back to the default while no value is stored. With Width at 120
            // the rule allows at most 60, so the default 70 fails AcceptInput inside Process and
            // Depth stays pending.
            Assert.Equal(70.0, depth.CurrentValue());
            Assert.Equal(CFZRValidationMethodEnum.cfzrValidateByRule, depth.CurrentValidation.Method);
            // FullName(false) drops the keys, while the root item's FullName() shows them, as in
            // Desk[DSK-100].
            Assert.Equal("Desk.DrawerUnit", depth.ParentAttributeDefs.Parent.FullName(false));
            Assert.Equal("Desk[DSK-100]", depth.ParentAttributeDefs.Parent.RootItemDef().FullName());
            // 55.5 is at most 60, half of 120, so the value is stored and nothing stays pending.
            Assert.Null(depth.AcceptInput("55.5"));
            Assert.Equal(55.5, depth.CurrentValue());
            Assert.Equal(0, controller.InputsNeeded().Count);
        }

        [Fact]
        public void AcceptInputRefusesWrongInputWithTheReasonAndStoresNothing()
        {
            cController controller = Load("Desk.xml");
            cAttributeDef finish = Pending(controller, "Finish");
            Assert.Equal("'Pine' is not one of: Oak, Walnut.", finish.AcceptInput("Pine"));
            // Whitespace counts as blank after Trim, and Finish is required.
            Assert.Equal("A value is required.", finish.AcceptInput(" "));
            // Neither refusal stored a value, and Finish has no default, so CurrentValue is
            // DBNull.
            Assert.Equal(DBNull.Value, finish.CurrentValue());
            cAttributeDef width = finish.ParentAttributeDefs.Cast<cAttributeDef>().Single(a => a.Name == "Width");
            Assert.Equal("300 is outside the range 80 to 200.", width.AcceptInput("300"));
            // 'wide' fails the conversion to double, so the message names the data type with its
            // cfzrAtt prefix cut off.
            Assert.Equal("'wide' is not a valid Number.", width.AcceptInput("wide"));
            // Width still shows 120 after both refusals.
            Assert.Equal(120.0, width.CurrentValue());
            Pending(controller, "Drawers").AcceptInput("True");
            cAttributeDef depth = Pending(controller, "Depth");
            // 61 is more than 60, half of the width 120, so the rule's own message comes back and
            // the default 70 stays the current value.
            Assert.Equal("At most half the width.", depth.AcceptInput("61"));
            Assert.Equal(70.0, depth.CurrentValue());

            // Blank is no value where none is required.
            controller = Load("Chair.xml");
            // A blank answer to an attribute that is not required stores DBNull and marks the
            // attribute answered, so the next pass no longer lists it.
            Assert.Null(Pending(controller, "Delivery").AcceptInput(""));
            Assert.DoesNotContain("Delivery", Names(controller.InputsNeeded()));
        }

        [Fact]
        public void ConditionsTurnPartsAndAttributesOnAndOff()
        {
            cController controller = Load("Desk.xml");
            cAttributeDef drawers = Pending(controller, "Drawers");
            drawers.AcceptInput("True");
            Assert.Contains("Depth", Names(controller.InputsNeeded()));
            // Each InputsNeeded call rebuilds Pending from scratch, so setting Drawers back to
            // False drops Depth on the next pass.
            drawers.AcceptInput("False");
            Assert.DoesNotContain("Depth", Names(controller.InputsNeeded()));

            controller = Load("Chair.xml");
            // Engraving is not needed until Seat is Leather.
            Assert.DoesNotContain("Engraving", Names(controller.InputsNeeded()));
            Pending(controller, "Seat").AcceptInput("Leather");
            Assert.Contains("Engraving", Names(controller.InputsNeeded()));
        }

        [Fact]
        public void AnExpressionThatCannotBeEvaluatedIsOneErrorAndLeavesTheOutput()
        {
            string file = Path.Combine(TempFolder(), "Lamp.xml");
            // The Watts rule and the Shade condition each name a column that no attribute of Lamp
            // provides, Volts and Colour, so evaluating either one throws.
            File.WriteAllText(file, "<Item Name='Lamp'><Attribute Name='Watts' DataType='Number' Required='true'>"
                + "<Validation Method='Rule' Rule='Watts &lt; Volts' /></Attribute>"
                + "<Part Name='Shade' Key='S1' Condition='Colour = 1'><Attribute Name='Size' Default='3' /></Part></Item>");
            cController controller = new cController();
            controller.LoadItemFromFile(file);
            // Watts is the only question, and 40 is accepted even though its rule cannot be
            // evaluated.
            controller.InputNeeded += (ref cAttributeDef a) => Assert.Null(a.AcceptInput("40"));
            controller.ProcessItem();
            // Another pass runs both expressions again, yet the errors stay at two, one per owner,
            // because Holds adds a cError only while its owner is not yet in error.
            controller.InputsNeeded();

            cError[] errors = controller.Errors.Cast<cError>().ToArray();
            // Errors come in evaluation order: the item's rule first, then the part's condition.
            Assert.Equal(new[] { "Lamp.Watts", "Lamp.Shade[S1]" }, errors.Select(e => e.Source));
            Assert.StartsWith("Watts < Volts: ", errors[0].Description);
            Assert.StartsWith("Colour = 1: ", errors[1].Description);
            Assert.Equal(-2147220991, errors[1].Number);
            // With Watts in error, the default flags list nothing at all.
            Assert.Empty(Rows(controller.ItemDef.OutputRecordset()));
            // Including attributes with errors brings Watts back, with its value 40 kept.
            Assert.Equal(new[] { "Lamp|Watts|40" }, Rows(controller.ItemDef.OutputRecordset(0, CFZROutputAttributeInclusionFlag.cfzrIncludeAttributesWithErrors)));
            // With true, item names carry their keys. Size prints blank because its part was never
            // needed, so Process returned before the default 3 could become a value.
            Assert.Equal(new[] { "Lamp.Shade[S1]|Size|" }, Rows(controller.ItemDef.OutputRecordset(CFZROutputItemInclusionFlag.cfzrIncludeItemsWithErrors, CFZROutputAttributeInclusionFlag.cfzrIncludeAttributesNotNeeded, true)));
            controller.Errors.Clear();
            Assert.Equal(0, controller.Errors.Count);
        }

        [Fact]
        public void OutputRecordsetFlagsAddEachKindOfItemAndAttribute()
        {
            cController controller = Load("Desk.xml");
            Pending(controller, "Finish").AcceptInput("Oak");
            cItemDef desk = controller.ItemDef;
            // Drawers is still pending, so the default output has no items.
            Assert.Empty(Rows(desk.OutputRecordset()));
            // Including items with pending attributes lists only the attributes that already have
            // values.
            Assert.Equal(new[] { "Desk|Width|120", "Desk|Finish|Oak" }, Rows(desk.OutputRecordset(CFZROutputItemInclusionFlag.cfzrIncludeItemsPendingAttributes)));
            // Adding pending values brings in Drawers with an empty value.
            Assert.Equal(new[] { "Desk|Width|120", "Desk|Finish|Oak", "Desk|Drawers|" },
                Rows(desk.OutputRecordset(CFZROutputItemInclusionFlag.cfzrIncludeItemsPendingAttributes, CFZROutputAttributeInclusionFlag.cfzrIncludeAttributesPendingValue)));
            // Hidden attributes stay out unless asked for; Series holds a value without ever being
            // asked.
            Assert.Equal(new[] { "Desk|Width|120", "Desk|Finish|Oak", "Desk|Series|2026" },
                Rows(desk.OutputRecordset(CFZROutputItemInclusionFlag.cfzrIncludeItemsPendingAttributes, CFZROutputAttributeInclusionFlag.cfzrIncludeAttributesHidden)));
            // The drawer unit is not needed while Drawers has no value, so with the not-needed
            // flags only its blank Depth shows.
            Assert.Equal(new[] { "Desk[DSK-100].DrawerUnit[DRW-1]|Depth|" },
                Rows(desk.OutputRecordset(CFZROutputItemInclusionFlag.cfzrIncludeItemsNotNeeded, CFZROutputAttributeInclusionFlag.cfzrIncludeAttributesNotNeeded, true)));

            // With these two extra true arguments, the value comes back as the text "120" and the
            // recordset refuses writes. With false and the later arguments left out, the value
            // stays the double 120 and can be written.
            Recordset rs = desk.OutputRecordset(CFZROutputItemInclusionFlag.cfzrIncludeItemsPendingAttributes, 0, false, true, true);
            Assert.Equal("120", rs.Fields["Value"].Value);
            Assert.Throws<InvalidOperationException>(() => rs.Fields["Value"].Value = "130");
            rs = desk.OutputRecordset(CFZROutputItemInclusionFlag.cfzrIncludeItemsPendingAttributes, 0, false, false);
            Assert.Equal(120.0, rs.Fields["Value"].Value);
            rs.Fields["Value"].Value = 130.0;
        }

        [Fact]
        public void SaveToFileWritesTheValuesThatLoadItemFromFileRestores()
        {
            cController controller = Load("Desk.xml");
            Pending(controller, "Finish").AcceptInput("Walnut");
            var progress = new List<float>();
            // With n attributes, progress reports 100(i+1)/(n+1) for each one and then 100 once
            // the file is written, so the values rise strictly and end at 100.
            controller.SaveProgressUpdated += p => progress.Add(p);
            string file = Path.Combine(TempFolder(), "Desk.xml");
            controller.SaveToFile(file);
            Assert.Equal(100f, progress.Last());
            Assert.Equal(progress.OrderBy(p => p), progress);
            Assert.True(progress.Count > 2 && progress.Distinct().Count() == progress.Count);

            controller = new cController();
            controller.LoadItemFromFile(file);
            // The saved file keeps Finish as a Value attribute, so after the reload only Drawers
            // is pending.
            Assert.Equal(new[] { "Drawers" }, Names(controller.InputsNeeded()));
            Assert.Equal(new[] { "Desk|Width|120", "Desk|Finish|Walnut" }, Rows(controller.ItemDef.OutputRecordset(CFZROutputItemInclusionFlag.cfzrIncludeItemsPendingAttributes)));
        }

        [Fact]
        public void LoadItemFromDBBuildsTheItemStoredUnderItsKey()
        {
            // Writes the sample desk into the local ItemDefs table under DSK-100 and replaces any
            // earlier row, so repeated runs behave the same.
            using (var connection = new NpgsqlConnection("Host=localhost;Database=Configurizer;Username=" + Environment.UserName))
            using (var command = new NpgsqlCommand("INSERT INTO ItemDefs (ItemDefKey, Definition) VALUES (@key, @definition) ON CONFLICT (ItemDefKey) DO UPDATE SET Definition = EXCLUDED.Definition", connection))
            {
                command.Parameters.AddWithValue("key", "DSK-100");
                command.Parameters.AddWithValue("definition", File.ReadAllText(Path.Combine(Sample, "Desk.xml")));
                connection.Open();
                command.ExecuteNonQuery();
            }
            cController controller = new cController();
            // The row written above is found even with the server and catalog arguments left out.
            Assert.Equal("Desk[DSK-100]", controller.LoadItemFromDB("DSK-100").FullName());
            controller.InputNeeded += (ref cAttributeDef a) => a.AcceptInput(a.Name == "Finish" ? "Oak" : "False");
            controller.ProcessItem();
            Assert.Equal(new[] { "Desk|Width|120", "Desk|Finish|Oak", "Desk|Drawers|False" }, Rows(controller.ItemDef.OutputRecordset()));
            // A key with no row gives an ArgumentException whose message quotes the key.
            Assert.Contains("'NONE-1'", Assert.Throws<ArgumentException>(() => controller.LoadItemFromDB("NONE-1", "localhost", "Configurizer")).Message);
        }
    }
}
