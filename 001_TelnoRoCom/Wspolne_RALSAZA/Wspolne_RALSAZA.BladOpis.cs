using System;
using System.Data.SqlClient;

namespace TelnoRoCom
{
    public partial class Wspolne_RALSAZA
    {
        /// <summary>
        /// Builds the text of an error message: the description, then (when bledKomunikat) the
        /// exception's message and the connection's server and database, then (when pelnyOpis) the
        /// exception's stack trace.
        /// </summary>
        public static string blad_opis(string opis_par, Exception ex, SqlConnection mycon, string db, bool bledKomunikat, bool pelnyOpis)
        {
            string ret = opis_par ?? "";

            if (bledKomunikat)
            {
                if (ex != null)
                    ret += NewLine(2) + "Opis błędu: " + ex.Message;
                if (mycon != null)
                    ret += NewLine() + "Serwer: " + mycon.DataSource + ", baza: " + (string.IsNullOrEmpty(db) ? mycon.Database : db);
            }
            if (pelnyOpis && ex != null)
                ret += NewLine(2) + ex.ToString();
            return ret;
        }
    }
}
