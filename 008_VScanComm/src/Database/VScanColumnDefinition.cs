using System;
using VScanComm;
using VScanComm.Types;
using VScanComm.Database;

namespace VScanComm.Database
{
    /// <summary>
    /// Table column which is used between the gallatec unit and the dll.<br></br>
    ///	A table is a list of tabletypes. These can be eigther userdefined or
    ///	standard header types.<br></br>
    /// The length is equal to the length that a table has on the Gallatec unit
    /// </summary>
    public class VScanColumnDefinition
    {
        /// <summary>
        /// holds columnproperties
        /// </summary>
        private VScanColumnProperties m_VScanColumnProperties;

        /// <summary>
        /// holds the columns
        /// </summary>
        private System.Collections.ArrayList m_Columns;


        /// <summary>
        /// Create a velostable to use between the file on PC and the Gallatec unit
        /// </summary>
        public VScanColumnDefinition()
        {
            m_Columns = new System.Collections.ArrayList();
            m_VScanColumnProperties = new VScanColumnProperties();
        }

        /// <summary>
        /// Returns number of columns in gallatec table
        /// </summary>
        public int NumberOfColumns
        {
            get { return m_Columns.Count; }
        }

        /// <summary>
        /// Return the size of a record
        /// </summary>
        public int RecordSize
        {
            get
            {
                int size = 0;
                foreach (VScanColumnData column in m_Columns)
                {
                    // The record size is the sum of each column type's data length. A type index
                    // unknown to DBTypes would fail here.
                    size += DBTypes.GetDBType(column.Type).DataLength;
                }
                return size;
            }
        }

        /// <summary>
        /// Get the column size that is needed by VScan
        /// </summary>
        public int Size
        {
            get
            {
                return m_VScanColumnProperties.ColumnSize;
            }
        }

        /// <summary>
        /// Get column property info
        /// </summary>
        public VScanColumnProperties ColumnPropertyInfo
        {
            set { m_VScanColumnProperties = value; }
            get { return m_VScanColumnProperties; }
        }

        /// <summary>
        /// Parse Boolean 0 or False will all return 0 when parsing
        /// </summary>
        /// <param name="sval">String to be parsed</param>
        /// <returns>parsed result. 0 or false equals to 0</returns>
        private Byte ParseBoolean(string sval)
        {
            // Accepts "0", "1" or the Boolean text form. Anything else, null included, gives 0.
            Byte retval = 0;
            try
            {
                if (sval.Equals("0"))
                {
                    retval = 0;
                }
                else if (sval.Equals("1"))
                {
                    retval = 1;
                }
                else
                {
                    Boolean bval = Boolean.Parse(sval);
                    if (bval == true)
                    {
                        retval = 1;
                    }
                    else
                    {
                        retval = 0;
                    }
                }
            }
            catch
            {
                retval = 0;
            }
            return retval;
        }

        /// <summary>
        /// Remove a column from the record definition (used when loading data)
        /// </summary>
        public void RemoveColumn(int index)
        {
            m_Columns.RemoveAt(index);
        }

        /// <summary>
        /// Add a column to the record definition (used when the click the add button)
        /// </summary>
        public void AddColumn()
        {
            m_Columns.Add(new VScanColumnData());
        }

        /// <summary>
        /// Add a column to the record definition. This function is mainly used when
        ///	reading a VScan type database. The collumn can then be read as bytes.
        /// </summary>
        /// <param name="coldata">Column data as bytes</param>
        public void AddColumn(Byte[] coldata)
        {
            VScanColumnData sColData = new VScanColumnData();
            m_Columns.Add(sColData);

            // New columns are always appended, so the properties below are written to the last
            // column.
            int icolindex = m_Columns.Count;
            if (icolindex > 0)
            {
                icolindex--;
            }

            int index = 0;
            VScanColumnProperties.Number sNumber;
            // The byte offset advances by each property's fixed size in the order given by the
            // property list. The coldata layout must follow that same order.
            for (int ln = 0; ln < m_VScanColumnProperties.GetNumberOfProperties(); ln++, index += m_VScanColumnProperties.PropertySize(sNumber))
            {
                sNumber = m_VScanColumnProperties.GetColumnPropertyNumber(ln);
                switch (sNumber)
                {
                    case VScanColumnProperties.Number.CP_NAME:
                        string columnname = "";
                        // The name is at most 14 bytes and stops at the first 0 byte. Each byte is
                        // mapped directly to a char.
                        for (int i = 0; i < VScanColumnProperties.MAX_NR_OF_COLUMN_NAME_CHARS; i++)
                        {
                            if (coldata[index + i] == 0)		//end of string?
                            {
                                break;
                            }
                            columnname += (char)(coldata[index + i]);
                        }
                        SetColumnPropertyValue(sNumber, icolindex, columnname);
                        break;
                    case VScanColumnProperties.Number.CP_TYPE:
                    case VScanColumnProperties.Number.CP_READONLY:
                    case VScanColumnProperties.Number.CP_RECACTION:
                    case VScanColumnProperties.Number.CP_VISIBILITY:
                    case VScanColumnProperties.Number.CP_DEFAULT:
                    case VScanColumnProperties.Number.CP_DISP_LEN:
                        SetColumnPropertyValue(sNumber, icolindex, coldata[index].ToString());
                        break;
                    case VScanColumnProperties.Number.CP_ILINK:
                    case VScanColumnProperties.Number.CP_SUBLINK:
                        // The value is 16-bit big-endian. For example bytes 0x01,0x02 give 258.
                        short sval = (short)(((coldata[index]) * 256) + (coldata[index + 1]));
                        SetColumnPropertyValue(sNumber, icolindex, sval.ToString());
                        break;
                    case VScanColumnProperties.Number.CP_MIN_VAL:
                    case VScanColumnProperties.Number.CP_MAX_VAL:
                        // The value is 32-bit big-endian. For example 00 00 01 00 gives 256.
                        int ival = (((int)coldata[index]) * 16777216) +
                                   (((int)coldata[index + 1]) * 65536) +
                                   (((int)coldata[index + 2]) * 256) +
                                    ((int)coldata[index + 3]);
                        SetColumnPropertyValue(sNumber, icolindex, ival.ToString());
                        break;
                    case VScanColumnProperties.Number.CP_VALUE:
                        string columnvalue = "";
                        // The default value is at most 20 bytes and stops at the first 0 byte.
                        for (int i = 0; i < 20; i++)
                        {
                            if (coldata[index + i] == 0)
                            {
                                break;
                            }
                            columnvalue += (char)(coldata[index + i]);
                        }
                        SetColumnPropertyValue(sNumber, icolindex, columnvalue);
                        break;
                }
            }

        }

        /// <summary>
        /// Returns a specific column contained in the record definition
        /// </summary>
        /// <param name="index">Column index. Is between 0 and ColumnCount</param>
        /// <returns>Column of VScanColumnData</returns>
        public VScanColumnData GetColumn(int index)
        {
            VScanColumnData r = (VScanColumnData)m_Columns[index];
            return r;
        }

        public System.Collections.ArrayList getColumns()
        {
            return m_Columns;
        }

        /// <summary>
        /// Get the number of properties in this objet
        /// </summary>
        /// <returns></returns>
        public int GetNumberOfProperties()
        {
            return m_VScanColumnProperties.GetNumberOfProperties();
        }

        /// <summary>
        /// Get the column propertyNumber (used when reading individual propertys tha tmust be sent to VScan unit)
        /// </summary>
        /// <param name="index">propertyIndex</param>
        /// <returns>property number</returns>
        public VScanColumnProperties.Number GetColumnPropertyNumber(int index)
        {
            return m_VScanColumnProperties.GetColumnPropertyNumber(index);
        }

        /// <summary>
        /// Get the size of the chosen property (is fixed)
        /// </summary>
        /// <param name="propertynr">Nr of property</param>
        /// <returns>size of requested property</returns>
        public int PropertySize(VScanColumnProperties.Number propertynr)
        {
            return m_VScanColumnProperties.PropertySize(propertynr);
        }

        /// <summary>
        /// Return the property value from VScanColumnData
        /// </summary>
        /// <param name="propnr">we want this property</param>
        /// <param name="colindex">this column(index)</param>
        /// <returns></returns>
        public object GetColumnPropertyValue(VScanColumnProperties.Number propnr, int colindex, bool VScanFormat)
        {
            VScanColumnData columndata = GetColumn(colindex);
            switch (propnr)
            {
                case VScanColumnProperties.Number.CP_TYPE:
                    DBType type = DBTypes.GetDBType(GetColumnType(colindex));
                    if (VScanFormat)
                    {
                        // In device format the type is the raw byte index. Otherwise it is the
                        // DBType's FileType.
                        return (byte)GetColumnType(colindex);
                    }
                    else
                    {
                        return type.FileType;
                    }
                case VScanColumnProperties.Number.CP_NAME:
                    return columndata.Name;
                case VScanColumnProperties.Number.CP_READONLY:
                    return columndata.ReadOnly;
                case VScanColumnProperties.Number.CP_ILINK:
                    return columndata.Link;
                case VScanColumnProperties.Number.CP_SUBLINK:
                    return columndata.SubLink;
                case VScanColumnProperties.Number.CP_RECACTION:
                    return columndata.Action;
                case VScanColumnProperties.Number.CP_VISIBILITY:
                    return columndata.Visibility;
                case VScanColumnProperties.Number.CP_DEFAULT:
                    return columndata.Default;
                case VScanColumnProperties.Number.CP_DISP_LEN:
                    return columndata.DisplayLength;
                case VScanColumnProperties.Number.CP_MIN_VAL:
                    return columndata.MinimumValue;
                case VScanColumnProperties.Number.CP_MAX_VAL:
                    return columndata.MaximumValue;
                case VScanColumnProperties.Number.CP_VALUE:
                    return columndata.DefaultValue;
                default:
                    return null;
            }
        }

        /// <summary>
        /// Add a column property to this object
        /// </summary>
        /// <param name="propnr"></param>
        public void AddColumnProperty(VScanColumnProperties.Number propnr)
        {
            m_VScanColumnProperties.AddProperty(propnr);
        }

        /// <summary>
        /// Set property value. This function is mainly used to set the values that is received
        /// from both column dialog and gallatec table
        /// </summary>
        /// <param name="propnr"></param>
        /// <param name="colindex">Columnindex</param>
        /// <param name="value">value</param>
        public void SetColumnPropertyValue(VScanColumnProperties.Number propnr, int colindex, string value)
        {
            // Setting any value also registers the property, so every property that has been
            // loaded becomes part of the byte layout.
            m_VScanColumnProperties.AddProperty(propnr);
            VScanColumnData columndata = (VScanColumnData)m_Columns[colindex];

            switch (propnr)
            {
                case VScanColumnProperties.Number.CP_TYPE:
                    DBType type = null;
                    byte tmpptype;
                    // A numeric string is taken as a type index. Otherwise it is matched by name
                    // and then by standard header. If nothing matches, the type is left unchanged.
                    if (byte.TryParse(value, out tmpptype))
                    {
                        type = DBTypes.GetDBType(byte.Parse(value));
                    }
                    else
                    {
                        type = DBTypes.GetDBType(value);
                    }

                    if (type == null)
                    {
                        type = DBTypes.GetDBTypeUsingStdHeader(value);
                    }
                    if (type != null)
                    {
                        columndata.Type = (byte)type.Index;
                    }
                    break;
                case VScanColumnProperties.Number.CP_NAME:
                    columndata.Name = value;
                    break;
                case VScanColumnProperties.Number.CP_READONLY:
                    columndata.ReadOnly = ((ParseBoolean(value) > 0) ? true : false);
                    break;
                case VScanColumnProperties.Number.CP_ILINK:
                    // These parse calls throw on input that is not numeric or is out of range.
                    columndata.Link = short.Parse(value);
                    break;
                case VScanColumnProperties.Number.CP_SUBLINK:
                    columndata.SubLink = short.Parse(value);
                    break;
                case VScanColumnProperties.Number.CP_RECACTION:
                    columndata.Action = byte.Parse(value);
                    break;
                case VScanColumnProperties.Number.CP_VISIBILITY:
                    columndata.Visibility = byte.Parse(value);
                    break;
                case VScanColumnProperties.Number.CP_DEFAULT:
                    columndata.Default = byte.Parse(value);
                    break;
                case VScanColumnProperties.Number.CP_DISP_LEN:
                    columndata.DisplayLength = byte.Parse(value);
                    break;
                case VScanColumnProperties.Number.CP_MIN_VAL:
                    columndata.MinimumValue = int.Parse(value);
                    break;
                case VScanColumnProperties.Number.CP_MAX_VAL:
                    columndata.MaximumValue = int.Parse(value);
                    break;
                case VScanColumnProperties.Number.CP_VALUE:
                    columndata.DefaultValue = value;
                    break;
            }
        }

        /// <summary>
        /// Return a coladata from columnindex. This function is mainly used to set the values that is received
        /// from both column dialog and gallatec table
        /// </summary>
        /// <param name="index"></param>
        /// <returns></returns>
        public string GetColumnName(int index)
        {
            VScanColumnData columndata = (VScanColumnData)m_Columns[index];
            return columndata.Name;
        }

        /// <summary>
        /// Return a coladata from columnindex
        /// </summary>
        /// <param name="index"></param>
        /// <returns></returns>
        public int GetColumnType(int index)
        {
            VScanColumnData columndata = (VScanColumnData)m_Columns[index];
            return columndata.Type;
        }

        /// <summary>
        /// Compare columns,
        /// </summary>
        /// <param name="compare">we compare with this list of columns</param>
        /// <returns>same/not same</returns>
        public bool CompareColumns(VScanColumnDefinition compare)
        {
            if (compare.m_Columns.Count != m_Columns.Count)
            {
                return false;
            }
            bool[] used = new bool[compare.m_Columns.Count];
            foreach (VScanColumnData column in m_Columns)
            {
                bool exist = false;
                int compareIndex = -1;
                foreach (VScanColumnData compareColumn in compare.m_Columns)
                {
                    compareIndex++;
                    // Every column here must have its own Equals match in compare, each column
                    // in compare being matched once only. Order is ignored.
                    if (!used[compareIndex] && column.Equals(compareColumn))
                    {
                        used[compareIndex] = true;
                        exist = true;
                        break;
                    }
                }
                if (exist == false)
                {
                    //Column doesn't exist in compare.
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Convert the property values to a byte array and copy to out array
        /// - the endian sequence is not converted due to encodories using 
        /// the big endian format. Thus we can copy the datastraight away
        /// </summary>
        /// <param name="colindex">Source column index</param>
        /// <returns>Returns converted array</returns>
        public Byte[] GetColumnAsByteArray(int colindex)
        {
            // The output is laid out in property-list order at fixed sizes, mirroring
            // AddColumn(Byte[]), with multi-byte values in big-endian order.
            Byte[] outarray = new Byte[this.m_VScanColumnProperties.ColumnSize];
            ;
            short sval16;
            int sval32, index = 0, propertysize, sourceColIndex = 0;
            VScanColumnData sColData = (VScanColumnData)m_Columns[colindex];
            for (int i = 0; i < m_VScanColumnProperties.GetNumberOfProperties(); i++)
            {
                VScanColumnProperties.Number sNumber = this.m_VScanColumnProperties.GetColumnPropertyNumber(i);
                object colValue = this.GetColumnPropertyValue(sNumber, colindex, true);

                switch (System.Type.GetTypeCode(colValue.GetType()))
                {
                    case TypeCode.Int32:
                        sval32 = (int)colValue;
                        outarray[index] = (Byte)(((sval32 & 0xFF000000)) >> 24);
                        outarray[index + 1] = (Byte)(((sval32 & 0xFF0000)) >> 16);
                        outarray[index + 2] = (Byte)(((sval32 & 0xFF00)) >> 8);
                        outarray[index + 3] = (Byte)((sval32 & 0xFF));
                        break;
                    case TypeCode.Int16:
                        sval16 = (short)colValue;
                        outarray[index] = (Byte)(((sval16 & 0xFF00)) >> 8);
                        outarray[index + 1] = (Byte)(sval16 & 0xFF);
                        break;
                    case TypeCode.Byte:
                        outarray[index] = (byte)colValue;
                        break;
                    case TypeCode.Boolean:
                        outarray[index] = (((bool)colValue == true) ? (byte)(0x01) : (byte)(0x00));
                        break;
                    case TypeCode.String:
                        string sval = colValue.ToString();
                        propertysize = m_VScanColumnProperties.PropertySize(sNumber);
                        // Strings are padded with 0 bytes to the property size. Only the first
                        // propertysize bytes are copied, so a longer string is truncated.
                        sval = sval.PadRight(propertysize, '\0');
                        Byte[] tmpArray = Utils.ConvertStringToASCIIBytes(sval);
                        System.Array.Copy(tmpArray, 0, outarray, index, propertysize);
                        break;
                    default:
                        // A property value of an unsupported type makes the whole result null.
                        return null;
                }
                index += m_VScanColumnProperties.PropertySize(sNumber);
            }
            return outarray;
        }

        /// <summary>
        /// Returns the size of the column in bytes
        /// </summary>
        /// <returns></returns>
        public int GetColumnSize()
        {
            return m_VScanColumnProperties.ColumnSize;
        }

        /// <summary>
        /// Change places between column x and y 
        /// </summary>
        /// <param name="x">first</param>
        /// <param name="y">second</param>
        public void Change(int x, int y)
        {
            // Out-of-range indexes are ignored without an error, but negative indexes are not
            // checked.
            if (x < m_Columns.Count && y < m_Columns.Count)
            {
                VScanColumnData tmp = GetColumn(x);
                m_Columns[x] = m_Columns[y];
                m_Columns[y] = tmp;
            }

        }
    }
}
