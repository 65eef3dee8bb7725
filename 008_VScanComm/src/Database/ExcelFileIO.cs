namespace VScanComm.Database
{
    /// <summary>
    /// Access to one worksheet, as ExcelFile uses it: after Open, GetValue is 1-based; after Create,
    /// SetValue is 0-based; the styling calls take 1-based rows and columns.
    /// </summary>
    internal interface ExcelFileIO
    {
        void Open(string filename);
        void Create(string filename, int rows, int cols);
        void SaveData();
        void Close();
        void SetValue(int row, int col, object value);
        object GetValue(int row, int col);
        int RowCount { get; }
        int ColCount { get; }
        void SetHeaderStyles(int nrofcolumnproperties);
        void SetModStyle(int row, int col);
        void SetModStyle(int row);
        void SetBorderlineStyle(int startrow, int endrow);
        void SetFormat(int startrow, int startcol, int endrow, int endcol, string format);
    }
}
