/*
 * Builds a table template from a general column definition plus a list of actions, and each action
 * has its own set of columns. Operations that affect whole columns, such as adding from bytes,
 * removing and reordering, are applied to the general definition and then to each action at the
 * same column index. This keeps the column positions lined up across all parts. A serialized
 * column is the general block followed by the block of each action, in list order. Overloads that
 * take an action index forward to that action only.
 */
using System;
using System.Collections;

namespace VScanComm.Database
{
    public class VScanTemplate
    {       
        /// <summary>
        /// Used by the Name setter as the width that shorter names are padded to.
        /// </summary>
        public const int MAX_LENGTH_OF_TEMPLATE_NAME = 10;

        public const string TEMPLATE_PROPERTY_INDICATOR = "t";
        public const string TEMPLATENAME = "tname";

        string m_Name;
        VScanColumnDefinition m_GeneralInfo;
        ArrayList m_ActionList;
        int m_TemplateIndex = 0;


        public VScanTemplate()
        {
            m_GeneralInfo = new VScanColumnDefinition();
            m_ActionList = new ArrayList();
            m_TemplateIndex = 0;
        }

        #region Properties

        /// <summary>
        /// Counts only the columns of the general definition. Action columns are not included.
        /// </summary>
        public int Count
        {
            get { return m_GeneralInfo.NumberOfColumns; }
        }

        public int TemplateIndex
        {
            get { return m_TemplateIndex; }
            set { m_TemplateIndex = value; }
        }

        public int RecordSize
        {
            get { return m_GeneralInfo.RecordSize; }
           
        }

        public string Name
        {
            get { return m_Name; }
            // Shorter names are padded with trailing spaces to 10 characters, so "Cow" becomes
            // "Cow" plus seven spaces. Longer names are kept unchanged, and a null value throws.
            set { m_Name = value.PadRight(MAX_LENGTH_OF_TEMPLATE_NAME, ' '); }
        }


        #endregion

        public int AddColumn(byte[] coldata)
        {
            byte[] generalColumn = new byte[m_GeneralInfo.Size];
            int offset = 0;

            // The input must be exactly the general size plus the summed action sizes. For
            // example, a general size of 20 and actions of 4 and 6 bytes need 30 bytes. On a
            // mismatch the method returns 1 and nothing is added.
            if (coldata.Length != (m_GeneralInfo.Size + this.GetActionListSize()))
            {
                return 1; // Måste vara samma lengd som enligt beskrivningen
            }

            // Add general column
            Array.Copy(coldata, offset, generalColumn, 0, m_GeneralInfo.Size);
            // The offset moves past each block, so each action reads its own slice. The byte
            // layout must therefore follow the order of m_ActionList.
            offset += m_GeneralInfo.Size;
            m_GeneralInfo.AddColumn(generalColumn);
            
            // Add action columns
            for (int index = 0; index < m_ActionList.Count; index++)
            {
                VScanAction action = (VScanAction)m_ActionList[index];
                int size = action.GetActionSize();
                byte[] actionColumn = new byte[size];
                Array.Copy(coldata, offset, actionColumn, 0, size);
                offset += size;
                action.AddColumn(actionColumn);
            }
            
            return 0; // OK
           
        }

        public byte[] GetColumnAsByteArray(int colindex)
        {
            return m_GeneralInfo.GetColumnAsByteArray(colindex);
        }
        public byte[] GetColumnAsByteArray(int actionIndex, int colindex)
        {
            VScanAction action = (VScanAction)m_ActionList[actionIndex];
            return action.GetColumnAsByteArray(colindex);
        }

        /// <summary>
        /// Unlike AddColumn(byte[]), this adds a column only to the general definition, and the
        /// actions' column counts do not change here.
        /// </summary>
        public void AddColumn()
        {
            m_GeneralInfo.AddColumn();
        }
        public void AddColumn(int actionindex)
        {
            VScanAction action = (VScanAction)m_ActionList[actionindex];
            action.AddColumn();
        }

        public void RemoveColumn(int index)
        {

            // The column is removed from the general definition first, then from every action at
            // the same index, so later columns shift equally in all parts.
            m_GeneralInfo.RemoveColumn(index);

            // Removes the column for all actions
            for (int i = 0; i < m_ActionList.Count; i++)
            {
               // Calls the two-argument overload, with i as the action index and index as the
               // column.
               RemoveColumn(i,index);
            }
            
        }
        public void RemoveColumn(int actionindex, int colindex)
        {
            VScanAction action = (VScanAction)m_ActionList[actionindex];
            action.RemoveColumn(colindex);
           
        }

        public VScanColumnData GetColumn(int index)
        {
            return m_GeneralInfo.GetColumn(index);
        }

        public ArrayList getColumns()
        {
            return m_GeneralInfo.getColumns();
        }

        public void AddColumnProperty(VScanColumnProperties.Number propnr)
        {
            m_GeneralInfo.AddColumnProperty(propnr);
        }

        public void AddColumnProperty(int actionIndex, VScanColumnProperties.Number propnr)
        {
            VScanAction action = (VScanAction)m_ActionList[actionIndex];
            action.AddColumnProperty(propnr);
        }
       
        public void SetColumnPropertyValue(VScanColumnProperties.Number propnr, int colindex, string value)
        {
            m_GeneralInfo.SetColumnPropertyValue(propnr, colindex, value);
        }

        public void SetColumnPropertyValue(int actionIndex, VScanColumnProperties.Number propnr, int colindex, string value)
        {
            VScanAction action = (VScanAction)m_ActionList[actionIndex];
            action.SetColumnPropertyValue(propnr, colindex, value);
        }

        public object GetColumnPropertyValue(VScanColumnProperties.Number propnr, int colindex, bool VScanFormat)
        {
            return m_GeneralInfo.GetColumnPropertyValue(propnr, colindex, VScanFormat);
        }

        public object GetColumnPropertyValue(int actionIndex, VScanColumnProperties.Number propnr, int colindex, bool VScanFormat)
        {
            VScanAction action = (VScanAction)m_ActionList[actionIndex];
            return action.GetColumnPropertyValue(propnr, colindex, VScanFormat);
        }

        public string GetColumnName(int index)
        {
           return m_GeneralInfo.GetColumnName(index);
        }

        public int GetColumnType(int index)
        {
            return m_GeneralInfo.GetColumnType(index);

        }

        #region Overrides

        public override bool Equals(object obj)
        {
            if (obj != null && obj.GetType().Equals(typeof(VScanTemplate)))
            {
                VScanTemplate temp = (VScanTemplate)obj;

                // Only the general columns are compared. The name, TemplateIndex and actions do
                // not affect equality, and the column count check is a quick early exit.
                if (m_GeneralInfo.NumberOfColumns != temp.m_GeneralInfo.NumberOfColumns)
                    return false;

                return m_GeneralInfo.CompareColumns(temp.m_GeneralInfo); 
            }
            return base.Equals(obj);
        }

        public override int GetHashCode()
        {
            // Equal templates have equal column counts, so this hash agrees with Equals.
            return m_GeneralInfo.NumberOfColumns;
        }

        #endregion

        #region for ObbeViaV2

        public VScanColumnProperties ColumnPropertyInfo
        {
            get { return m_GeneralInfo.ColumnPropertyInfo; }
            set { m_GeneralInfo.ColumnPropertyInfo = value; }
        }

        public VScanColumnProperties ActionPropertyInfo(int actionIndex)
        {
            VScanAction action = (VScanAction)m_ActionList[actionIndex];
            return action.ColumnPropertyInfo;
        }

        public void AddAction(VScanAction action)
        {
            // A new action has been added. The template must be updated after adding an action

            m_ActionList.Add(action);
        }

        public int AddAction(string name)
        {
            VScanAction action = new VScanAction(name);
            this.AddAction(action); 

            // The new action is appended, so its index is the last position in the list.
            return m_ActionList.Count - 1; // Returns the index of the action
        }
        public ArrayList GetActions()
        {
            // Returns the template's own list, not a copy, so changes made through it change the
            // template.
            return m_ActionList;
        }

        public VScanAction GetAction(int index)
        {
            VScanAction action = (VScanAction)m_ActionList[index];
            return action;
        }
        public int GetNumberOfActions()
        {
            return m_ActionList.Count;
        }

        public int GetActionListSize()
        {
            int size = 0;

            // Adds up the byte sizes of all actions, which is 0 when there are no actions.
            for (int i = 0; i < m_ActionList.Count; i++)
            {
                VScanAction action = (VScanAction)m_ActionList[i];
                size += action.GetActionSize();
            }

            return size;
        }

        public int GetColumnSize()
        {
            return m_GeneralInfo.Size +  this.GetActionListSize();
        }

        public bool DeleteAction(int index)
        {
            // Returns true if list contains an action with the specified index
            
            bool retValue = false;
            
            // Only the upper bound is tested. A negative index reaches RemoveAt, which throws
            // ArgumentOutOfRangeException.
            if (index < m_ActionList.Count)
            {
                m_ActionList.RemoveAt(index);
                retValue = true;
            }
            
            return retValue;
        }

        #endregion

        #region ObbeVia Complex Functions

        public void ChangeActions(int index1, int index2)
        {
            // Change the position of two actions
            VScanAction temp = this.GetAction(index1);
            // The action is moved, not swapped: removing it first shifts the later items. For
            // example, [A,B,C] with (0,2) becomes [B,C] and then [B,C,A].
            m_ActionList.RemoveAt(index1);
            m_ActionList.Insert(index2, temp);
        }

        public void ChangeColumns(int x,int y)
        {
            // The same (x, y) pair is applied to the general definition and to every action, so
            // the columns stay lined up by index.
            m_GeneralInfo.Change(x,y);

            for (int actionIndex = 0; actionIndex < m_ActionList.Count; actionIndex++)
            {

                VScanAction action = this.GetAction(actionIndex);
                action.ChangeColumns(x, y);
            }
        }

        #endregion
    }
}
