/*
 * Static helpers for a Windows Forms program: repeated line breaks, critical and information
 * message boxes, and closing a SQL connection. blad strips an optional leading tilde, gets the
 * message text from blad_opis, shows it in a critical box and returns it.
 */
using System;
using System.Data;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using System.Data.SqlClient;

namespace TelnoRoCom
{
    public partial class Wspolne_RALSAZA
    {
        public static short[] relacja_dok_typ_fl_grupy = new short[] { -1, 10, 4, 10, 4, 11, 5, -1, -1, 12, 13, 12, 13, 12, 7, 9, 8, -1, -1, -1, -1, 6 };
        public static string NewLine(int IleRazy = 1)
        {
            string ret = "";

            // Appends IleRazy line breaks, so 3 gives three, while 0 or a negative count gives an
            // empty string.
            for (int i = 0; i <= IleRazy - 1; i++)
                {
                ret += Environment.NewLine;
            }
            return ret;
        }
        public static string blad(string opis_par, Exception ex = null, SqlConnection mycon = null, string db = null)
        {
            // >>> 20180311 - obsługa błędów programu
            string bledOpis = "";
            bool bledKomunikat = true;

            // A null description shows no box and returns an empty string.
            if (opis_par != null)
            {
                // "~abc" becomes "abc" with bledKomunikat false; a lone "~" stays as the text,
                // since its length must exceed one.
                if (opis_par.Length > 1 && Strings.Left(opis_par, 1) == "~")
                {
                    opis_par = opis_par.Substring(1);
                    bledKomunikat = false;
                }

                // komunikat błędu pobiera się do zmiennej bledOpis
                bledOpis = blad_opis(opis_par, ex, mycon, db, bledKomunikat, false);

                Interaction.MsgBox(bledOpis, MsgBoxStyle.Critical, "Dystrybutor GT");
            }

            return bledOpis;
        }
        public static void info(string opis_par)
        {
            Interaction.MsgBox(opis_par, MsgBoxStyle.Information, "Dystrybutor GT");
        }
        public static void ZamknijSQL(SqlConnection mySqlConn)
        {
            try
            {
                if (mySqlConn != null && mySqlConn.State != ConnectionState.Closed)
                    mySqlConn.Close();
            }
            catch (Exception ex)
            {
            }

            // In its own try so that pools are cleared even if closing fails; errors from either
            // step are ignored.
            try
            {
                SqlConnection.ClearAllPools();
            }
            catch (Exception ex)
            {
            }
        }
    }
}
