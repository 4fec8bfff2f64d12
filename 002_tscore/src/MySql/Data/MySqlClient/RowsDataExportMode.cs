/*
 * Lists five row export statement kinds, numbered 1 to 5.
 */
using System.Drawing.Imaging;
using System.Xml.Serialization;

namespace MySql.Data.MySqlClient
{
    public enum RowsDataExportMode
    {
        Insert = 1,
        InsertIgnore = 2,
        Replace = 3,
        OnDuplicateKeyUpdate = 4,
        Update = 5
    }
}
