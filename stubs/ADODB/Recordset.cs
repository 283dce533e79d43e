// Stand-in for ADO (ADODB), which is COM and not to be had here: a disconnected Recordset with
// its Fields, holding only the members that the configurator and Form1 call, with ADO's names.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace ADODB
{
    /// <summary>
    /// Only two of ADO's DataTypeEnum members are defined here, with ADO's numeric values.
    /// </summary>
    public enum DataTypeEnum
    {
        adVariant = 12,
        adVarWChar = 202
    }

    public enum LockTypeEnum
    {
        adLockUnspecified = -1,
        adLockReadOnly = 1
    }

    public class Recordset
    {
        internal const string NoCurrentRecord = "Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.";

        internal List<object[]> Rows = new List<object[]>();
        internal int Position = -1;

        public Recordset()
        {
            Fields = new Fields(this);
        }

        public Fields Fields { get; private set; }

        public LockTypeEnum LockType { get; private set; } = LockTypeEnum.adLockUnspecified;

        public int RecordCount => Rows.Count;

        public bool EOF => Position < 0 || Position >= Rows.Count;

        /// <summary>Opens a fabricated recordset on the fields appended so far, at its first record.</summary>
        public void Open() => Position = Rows.Count > 0 ? 0 : -1;

        public void AddNew()
        {
            CheckUpdatable();
            Rows.Add(Enumerable.Repeat<object>(DBNull.Value, Fields.Count).ToArray());
            Position = Rows.Count - 1;
        }

        /// <summary>
        /// Here Update only checks the lock, and a write through Field.Value takes effect at once,
        /// whereas ADO holds an edit pending until Update or a move commits it.
        /// </summary>
        public void Update() => CheckUpdatable();

        public void MoveFirst() => Position = Rows.Count > 0 ? 0 : -1;

        public void MoveNext()
        {
            if (EOF) throw new InvalidOperationException(NoCurrentRecord);
            Position++;
        }

        /// <summary>A second recordset on the same records; adLockReadOnly makes it refuse changes.</summary>
        public Recordset Clone(LockTypeEnum LockType = LockTypeEnum.adLockUnspecified)
        {
            var clone = new Recordset { Rows = Rows, LockType = LockType == LockTypeEnum.adLockReadOnly ? LockType : this.LockType };
            foreach (Field f in Fields) clone.Fields.Append(f.Name, f.Type);
            clone.MoveFirst();
            return clone;
        }

        internal void CheckUpdatable()
        {
            if (LockType == LockTypeEnum.adLockReadOnly)
                throw new InvalidOperationException("Current Recordset does not support updating. This may be a limitation of the provider, or of the selected locktype.");
        }
    }

    public class Fields : IEnumerable
    {
        private readonly Recordset mRecordset;
        private readonly List<Field> mFields = new List<Field>();

        internal Fields(Recordset recordset)
        {
            mRecordset = recordset;
        }

        public int Count => mFields.Count;

        /// <summary>A field by its position or its name.</summary>
        public Field this[object Index] => Index is string name
            ? mFields.Find(f => string.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase))
              ?? throw new IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
            : mFields[Convert.ToInt32(Index)];

        /// <summary>
        /// DefinedSize is ignored in this stub, so no length limit applies, unlike ADO, where it
        /// sets the field's defined size.
        /// </summary>
        public void Append(string Name, DataTypeEnum Type, int DefinedSize = 0) => mFields.Add(new Field(mRecordset, mFields.Count, Name, Type));

        public IEnumerator GetEnumerator() => mFields.GetEnumerator();
    }

    public class Field
    {
        private readonly Recordset mRecordset;
        private readonly int mOrdinal;

        internal Field(Recordset recordset, int ordinal, string name, DataTypeEnum type)
        {
            mRecordset = recordset;
            mOrdinal = ordinal;
            Name = name;
            Type = type;
        }

        public string Name { get; }

        public DataTypeEnum Type { get; }

        public object Value
        {
            get => Current[mOrdinal];
            set
            {
                mRecordset.CheckUpdatable();
                Current[mOrdinal] = value ?? DBNull.Value;
            }
        }

        private object[] Current => mRecordset.EOF
            ? throw new InvalidOperationException(Recordset.NoCurrentRecord)
            : mRecordset.Rows[mRecordset.Position];
    }
}
