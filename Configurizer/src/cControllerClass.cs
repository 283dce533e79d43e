/*
 * Drives one configurable item. The controller loads the item tree from an XML file, a URL or a
 * PostgreSQL row, then walks it in passes that find which attributes still need input. It
 * evaluates conditions and rules, writes answered values back into the XML, and reads or builds a
 * folder's cfzrItms.xml catalog. The loaded item, the pending list and the error collection all
 * live on the controller. Every pass reaches Holds through the items' and attributes' Process, and
 * InputNeeded is raised from inside a pass, so handlers run while that pass is still under way.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Xml.Linq;
using ADODB;
using Npgsql;

namespace Configurizer
{
    public partial class cControllerClass
    {
        /// <summary>
        /// The number of a cError for a condition or rule that cannot be evaluated (vbObjectError + 513).
        /// </summary>
        internal const int ExpressionErrorNumber = -2147220991;

        /// <summary>
        /// Null until a load succeeds; InputsNeeded, ProcessItem and SaveToFile all need it set.
        /// </summary>
        private cItemDefClass mItemDef;
        /// <summary>
        /// The field is readonly, so Errors always returns the same collection.
        /// </summary>
        private readonly cErrorsClass mErrors = new cErrorsClass();

        /// <summary>
        /// The attributes that still need an input, as the last pass over the item found them.
        /// </summary>
        internal List<cAttributeDefClass> Pending = new List<cAttributeDefClass>();

        public event __cController_InputNeededEventHandler InputNeeded;

        public event __cController_SaveProgressUpdatedEventHandler SaveProgressUpdated;

        [DispId(1610809344)]
        public virtual cItemDef ItemDef => mItemDef;

        [DispId(1610809345)]
        public virtual cErrors Errors => mErrors;

        public virtual partial cItemDef LoadItemFromDB(string strItemDefKey, string strDBServer, string strDBCatalog)
        {
            // A null or empty server or catalog falls back to localhost and Configurizer, and the
            // connection runs under the current account's user name.
            var builder = new NpgsqlConnectionStringBuilder
            {
                Host = string.IsNullOrEmpty(strDBServer) ? "localhost" : strDBServer,
                Database = string.IsNullOrEmpty(strDBCatalog) ? "Configurizer" : strDBCatalog,
                Username = Environment.UserName
            };
            using (var connection = new NpgsqlConnection(builder.ConnectionString))
            using (var command = new NpgsqlCommand("SELECT Definition FROM ItemDefs WHERE ItemDefKey = @key", connection))
            {
                // The key is passed as a parameter, never spliced into the SQL text.
                command.Parameters.AddWithValue("key", strItemDefKey);
                connection.Open();
                // ExecuteScalar returns null when no row matches, so a missing key becomes an
                // ArgumentException that names the key, the database and the host.
                var definition = (string)command.ExecuteScalar()
                    ?? throw new ArgumentException("No item definition under the key '" + strItemDefKey + "' in " + builder.Database + " on " + builder.Host + ".");
                // The stored text is parsed as XML, and its root becomes the controller's item,
                // replacing any item loaded before.
                return mItemDef = new cItemDefClass(XDocument.Parse(definition).Root, null, this);
            }
        }

        public virtual partial cInputAttributeDefs InputsNeeded()
        {
            // Runs a fresh pass first, so the list reflects answers given since the last call;
            // InputNeeded can fire here for attributes that have not been raised yet.
            Pass();
            // The result wraps the current Pending list. The next pass assigns a new list, so a
            // result returned earlier does not change afterwards.
            return new cInputAttributeDefsClass { Items = Pending };
        }

        public virtual partial void SaveToFile(string strFilePathAndName)
        {
            // The attributes are collected once, so the count used for progress matches the
            // attributes that are saved.
            List<cAttributeDefClass> attributes = mItemDef.AllAttributes().ToList();
            for (int i = 0; i < attributes.Count; i++)
            {
                attributes[i].Save();
                // With 4 attributes the reports are 20, 40, 60 and 80, which leaves the last share
                // for writing the file.
                SaveProgressUpdated?.Invoke(100f * (i + 1) / (attributes.Count + 1));
            }
            // The item's element now carries each attribute's Value, so LoadItemFromFile can later
            // restore the answers.
            mItemDef.Element.Save(strFilePathAndName);
            SaveProgressUpdated?.Invoke(100f);
        }

        public virtual partial cItemDef LoadItemFromFile(string strFilePathAndName)
        {
            // If Read throws, the assignment never runs and the earlier item stays loaded.
            return mItemDef = new cItemDefClass(Read(strFilePathAndName).Root, null, this);
        }

        /// <summary>
        /// Repeats passes over the item until one leaves the answered attributes as they were.
        /// </summary>
        public virtual partial void ProcessItem()
        {
            int answered;
            do
            {
                // Counts answered attributes before the pass. A pass can answer attributes through
                // defaults or handlers, and new answers can make other conditions hold.
                answered = mItemDef.AllAttributes().Count(a => a.Answered);
                Pass();
            } while (mItemDef.AllAttributes().Count(a => a.Answered) != answered);
        }

        public virtual partial Recordset OpenCatalogFile(string strCatalogPath)
        {
            var rs = new Recordset();
            // The fields are appended before Open, which a recordset built without a connection
            // requires.
            rs.Fields.Append("Item_Name", DataTypeEnum.adVarWChar, 255);
            rs.Fields.Append("Filename", DataTypeEnum.adVarWChar, 255);
            rs.Open();
            // Only Item elements under the root are read, each giving its Item_Name and Filename
            // attributes.
            foreach (XElement item in Read(CatalogFile(strCatalogPath)).Root.Elements("Item"))
            {
                rs.AddNew();
                rs.Fields["Item_Name"].Value = (string)item.Attribute("Item_Name");
                rs.Fields["Filename"].Value = (string)item.Attribute("Filename");
                rs.Update();
            }
            // Moves back to the first record after the adds, so callers read from the start.
            rs.MoveFirst();
            return rs;
        }

        public virtual partial void BuildCatalogFile(string strReleasePath)
        {
            string catalogFile = CatalogFile(strReleasePath);
            var catalog = new XElement("Catalog");
            // Sorting by path gives the catalog a stable, alphabetical order.
            foreach (string file in Directory.GetFiles(Path.GetDirectoryName(catalogFile), "*.xml").OrderBy(f => f))
            {
                // Each .xml file is loaded in full. An existing cfzrItms.xml drops out at the root
                // check, because its root is Catalog.
                XElement root = XDocument.Load(file).Root;
                if (root.Name == "Item")
                    catalog.Add(new XElement("Item", new XAttribute("Item_Name", (string)root.Attribute("Name")), new XAttribute("Filename", Path.GetFileName(file))));
            }
            // Writes over any catalog already at that path.
            catalog.Save(catalogFile);
        }

        /// <summary>
        /// The catalog in a folder or at a URL; with none given, in the program's own folder.
        /// </summary>
        private static string CatalogFile(string path)
        {
            if (string.IsNullOrEmpty(path)) path = AppDomain.CurrentDomain.BaseDirectory;
            // A path containing :// is treated as a URL and gets the file name after a forward
            // slash; a folder path uses Path.Combine.
            return path.Contains("://") ? path.TrimEnd('/') + "/cfzrItms.xml" : Path.Combine(path, "cfzrItms.xml");
        }

        private static XDocument Read(string pathOrUrl)
        {
            try
            {
                // XDocument.Load takes a file path or a URL alike.
                return XDocument.Load(pathOrUrl);
            }
            catch (Exception ex)
            {
                // Any failure, whether a missing file or bad XML, becomes an IOException naming
                // the path, with the cause kept as the inner exception.
                throw new IOException("Could not read " + pathOrUrl + ": " + ex.Message, ex);
            }
        }

        /// <summary>
        /// One pass over the item in file order, raising InputNeeded for each attribute the first
        /// time it needs an input.
        /// </summary>
        private void Pass()
        {
            // A new list each pass means attributes that are no longer needed drop off, and lists
            // returned earlier keep their own contents.
            Pending = new List<cAttributeDefClass>();
            // The pass starts with the top item marked as needed.
            mItemDef.Process(true);
        }

        internal void OnInputNeeded(cAttributeDefClass attributeDef)
        {
            // The event takes a ref of the interface type, so the class reference is copied into a
            // local first; a handler that reassigns it does not replace the attribute.
            cAttributeDef oAttributeDef = attributeDef;
            InputNeeded?.Invoke(ref oAttributeDef);
        }

        /// <summary>
        /// Evaluates a condition or rule, a DataColumn expression over the item's attributes by
        /// name, with subject's value taken as value. Null when it cannot be evaluated: its owner
        /// is then in error, with one cError the first time.
        /// </summary>
        internal bool? Holds(string expression, ref bool inError, string source, cAttributeDefClass subject = null, object value = null)
        {
            // With no condition or rule, the expression holds.
            if (string.IsNullOrEmpty(expression)) return true;
            try
            {
                // A one-row table whose columns are the attributes lets a DataColumn expression
                // read each attribute by name.
                var table = new DataTable();
                var values = new List<object>();
                foreach (cAttributeDefClass a in mItemDef.AllAttributes())
                {
                    // When two attributes share a name, only the first one in file order becomes a
                    // column.
                    if (table.Columns.Contains(a.Name)) continue;
                    table.Columns.Add(a.Name, cAttributeDefClass.Types[(int)a.DataType]);
                    // The subject's column gets the candidate value instead of its stored one, so
                    // a rule can check an input before it is stored. Every other attribute
                    // contributes its Value, not its default.
                    values.Add(a == subject ? value : a.Value);
                }
                table.Rows.Add(values.ToArray());
                // The expression becomes a computed bool column. Only a true result holds, so a
                // DBNull result from a null operand counts as not holding rather than as an error.
                return Equals(table.Rows[0][table.Columns.Add(null, typeof(bool), expression)], true);
            }
            catch (Exception ex)
            {
                // Only the first failure for an owner adds a cError, and the flag stays set so
                // later failures add none. The description is the expression, a colon and the
                // cause.
                if (!inError) mErrors.Items.Add(new cErrorClass(ExpressionErrorNumber, source, expression + ": " + ex.Message));
                inError = true;
                // Null means the result is unknown; Process compares it with true, so it counts as
                // not needed.
                return null;
            }
        }
    }
}
