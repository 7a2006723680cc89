using System;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using System.Xml;
using System.Data.SqlClient;

namespace TelnoRoCom
{
    public partial class Wspolne_RALSAZA
    {
        /// <summary>
        /// Dane połączenia z bazą SQL i zalogowanego operatora; UstawSQL otwiera SqlConn.
        /// </summary>
        public class StructBazaSQL_NonCOM
        {
            public string SqlSrv = "";
            public string SqlBaza = "";
            public string SqlLogin = "";
            public string SqlHaslo = "";
            public bool WinAuth;
            public SqlConnection SqlConn;
            public int GTUserId;
            public string GTUserNazwiskoImie = "";
            public string GTUserHaslo = "";
            public int GTMagazynId;
            public int GTKasaId;
            public string GTNazwaPodmiotu = "";
            public int GTPodmiotIdx;
            public int GTWersja;
        }

        /// <summary>
        /// Kolejność części daty zapisanej 8 cyframi bez separatorów (Str2Date).
        /// </summary>
        public enum Str2DateEnum
        {
            BrakWyboru = 0,
            yyyymmdd = 1,
            ddmmyyyy = 2
        }

        /// <summary>
        /// Aplikacja zapisywana w sesji operatora (pd_Sesja).
        /// </summary>
        public enum pdSesjaApplicationId
        {
            Subiekt = 1
        }

        /// <summary>
        /// Wypełnia dt wynikiem zapytania (nowa tabela). Przy lb = False nic nie wykonuje i zwraca False,
        /// więc kolejne wywołania można łączyć: lb = sql_Select(..., lb, ...). Błąd zgłasza przez blad
        /// z tekstem opis_bledu (bez komunikatu, gdy opis_bledu = null) i zwraca False, dt zostaje bez zmian.
        /// </summary>
        public static bool sql_Select(SqlConnection mycon, bool lb, ref DataTable dt, string sql, string opis_bledu = null, SqlTransaction trans = null, int timeout = 30, string db = null)
        {
            if (!lb)
                return false;
            try
            {
                using (SqlCommand cmd = new SqlCommand(sql, mycon, trans))
                using (SqlDataAdapter da = new SqlDataAdapter(cmd))
                {
                    cmd.CommandTimeout = timeout;
                    DataTable nowa = new DataTable();
                    da.Fill(nowa);
                    dt = nowa;
                }
                return true;
            }
            catch (Exception ex)
            {
                blad(opis_bledu, ex, mycon, db);
                return false;
            }
        }

        /// <summary>
        /// Tekst do wstawienia między apostrofy w SQL lub we wzorzec LIKE filtra DataTable: apostrof
        /// podwojony, znaki wzorca [ ] * % ujęte w nawiasy (dosłownie).
        /// </summary>
        public static string str2sql(string s)
        {
            if (s == null)
                return "";
            return Regex.Replace(s.Replace("'", "''"), @"[\[\]\*%]", "[$0]");
        }

        /// <summary>
        /// Tekst w apostrofach z podwojonym apostrofem: N'...' dla SQL, '...' dla filtra DataTable (filtr = True).
        /// </summary>
        public static string str2sqlQuot(string s, bool filtr)
        {
            return (filtr ? "'" : "N'") + (s ?? "").Replace("'", "''") + "'";
        }

        /// <summary>
        /// Data z tekstu: części rozdzielone (kolejność wg miejsca 4-cyfrowego roku, czas pomijany) albo
        /// 8 cyfr w kolejności kolejnosc (BrakWyboru = rrrrmmdd); gdy się nie da - DateTime.MinValue.
        /// </summary>
        public static DateTime Str2Date(string s, Str2DateEnum kolejnosc)
        {
            MatchCollection m = Regex.Matches(s ?? "", @"\d+");
            string r, mc, d;
            if (m.Count >= 3 && m[0].Length == 4)
            {
                r = m[0].Value; mc = m[1].Value; d = m[2].Value;
            }
            else if (m.Count >= 3 && m[2].Length == 4)
            {
                d = m[0].Value; mc = m[1].Value; r = m[2].Value;
            }
            else if (m.Count >= 1 && m[0].Length == 8 && kolejnosc == Str2DateEnum.ddmmyyyy)
            {
                d = m[0].Value.Substring(0, 2); mc = m[0].Value.Substring(2, 2); r = m[0].Value.Substring(4);
            }
            else if (m.Count >= 1 && m[0].Length == 8)
            {
                r = m[0].Value.Substring(0, 4); mc = m[0].Value.Substring(4, 2); d = m[0].Value.Substring(6);
            }
            else
                return DateTime.MinValue;
            try
            {
                return new DateTime(int.Parse(r), int.Parse(mc), int.Parse(d));
            }
            catch (Exception ex)
            {
                return DateTime.MinValue;
            }
        }

        /// <summary>
        /// Pierwszy węzeł podrzędny o nazwie (wielkość liter bez znaczenia) albo null.
        /// </summary>
        public static XmlNode FindDataSubXml(XmlNode XMLNode, string nazwa)
        {
            if (XMLNode == null)
                return null;
            return XMLNode.ChildNodes.Cast<XmlNode>().FirstOrDefault(x => string.Equals(x.Name, nazwa, StringComparison.OrdinalIgnoreCase));
        }

        /// <summary>
        /// Tekst pierwszego węzła podrzędnego o nazwie albo "".
        /// </summary>
        public static string FindDataXml(XmlNode XMLNode, string nazwa)
        {
            XmlNode x = FindDataSubXml(XMLNode, nazwa);
            return x == null ? "" : x.InnerText;
        }

        /// <summary>
        /// Wartość atrybutu o nazwie (wielkość liter bez znaczenia) albo "".
        /// </summary>
        public static string FindDataXmlAttribute(XmlNode XMLNode, string nazwa)
        {
            XmlAttribute a = FindAttribute(XMLNode, nazwa);
            return a == null ? "" : a.Value;
        }

        private static XmlAttribute FindAttribute(XmlNode XMLNode, string nazwa)
        {
            if (XMLNode == null || XMLNode.Attributes == null)
                return null;
            return XMLNode.Attributes.Cast<XmlAttribute>().FirstOrDefault(x => string.Equals(x.Name, nazwa, StringComparison.OrdinalIgnoreCase));
        }

        /// <summary>
        /// Atrybut jako data; False (wartość bez zmian), gdy go brak lub nie jest datą.
        /// </summary>
        public static bool FindDataXmlAttributeType(XmlNode XMLNode, string nazwa, ref DateTime wartosc, Str2DateEnum kolejnosc)
        {
            XmlAttribute a = FindAttribute(XMLNode, nazwa);
            DateTime d = a == null ? DateTime.MinValue : Str2Date(a.Value, kolejnosc);
            if (d == DateTime.MinValue)
                return false;
            wartosc = d;
            return true;
        }

        /// <summary>
        /// Atrybut jako liczba (kropka lub przecinek dziesiętny); False (wartość bez zmian), gdy go brak lub nie jest liczbą.
        /// </summary>
        public static bool FindDataXmlAttributeType(XmlNode XMLNode, string nazwa, ref decimal wartosc)
        {
            XmlAttribute a = FindAttribute(XMLNode, nazwa);
            decimal d;
            if (a == null || !decimal.TryParse(a.Value.Trim().Replace(" ", "").Replace(",", "."), NumberStyles.Number, CultureInfo.InvariantCulture, out d))
                return false;
            wartosc = d;
            return true;
        }

        /// <summary>
        /// Atrybut jako tekst; False (wartość bez zmian), gdy go brak.
        /// </summary>
        public static bool FindDataXmlAttributeType(XmlNode XMLNode, string nazwa, ref string wartosc)
        {
            XmlAttribute a = FindAttribute(XMLNode, nazwa);
            if (a == null)
                return false;
            wartosc = a.Value;
            return true;
        }

        /// <summary>
        /// Podpowiedź pod kontrolką na podaną liczbę sekund, z własnym ToolTipem zwalnianym po czasie.
        /// </summary>
        public static void TipShowUni(Control c, string tekst, bool sygnal, double sekundy)
        {
            ToolTip tt = new ToolTip();
            Timer t = new Timer();
            t.Interval = Math.Max(1, (int)(sekundy * 1000)) + 500;
            t.Tick += (s, e) => { t.Dispose(); tt.Dispose(); };
            t.Start();
            TipShowUni(c, tt, tekst, sygnal, sekundy);
        }

        /// <summary>
        /// Podpowiedź danego ToolTipa pod kontrolką na podaną liczbę sekund; sygnal dodaje dźwięk ostrzeżenia.
        /// </summary>
        public static void TipShowUni(Control c, ToolTip tt, string tekst, bool sygnal, double sekundy)
        {
            if (c == null || tt == null)
                return;
            if (sygnal)
                System.Media.SystemSounds.Exclamation.Play();
            tt.Show(tekst, c, c.Width / 2, c.Height, Math.Max(1, (int)(sekundy * 1000)));
        }

        /// <summary>
        /// Wyciąga okno na wierzch (chwilowe TopMost), np. po powrocie z okna Sfery.
        /// </summary>
        public static void MeTopMost(Form fm)
        {
            if (fm == null || fm.IsDisposed)
                return;
            fm.Activate();
            fm.BringToFront();
            fm.TopMost = true;
            Application.DoEvents();
            fm.TopMost = false;
            Application.DoEvents();
        }

        /// <summary>
        /// Buduje połączenie z danych baza (serwer, baza, autentykacja Windows lub SQL) i otwiera je do
        /// baza.SqlConn. Przy błędzie zgłasza go (opis_bledu albo tekst domyślny) i zwraca False.
        /// </summary>
        public static bool UstawSQL(ref StructBazaSQL_NonCOM baza, string NazwaAplikacji, Form fm, string opis_bledu)
        {
            SqlConnectionStringBuilder sb = new SqlConnectionStringBuilder();
            sb.DataSource = baza.SqlSrv;
            sb.InitialCatalog = baza.SqlBaza;
            sb.IntegratedSecurity = baza.WinAuth;
            if (!baza.WinAuth)
            {
                sb.UserID = baza.SqlLogin;
                sb.Password = baza.SqlHaslo;
            }
            if (!string.IsNullOrEmpty(NazwaAplikacji))
                sb.ApplicationName = NazwaAplikacji;
            try
            {
                baza.SqlConn = new SqlConnection(sb.ConnectionString);
                baza.SqlConn.Open();
                return true;
            }
            catch (Exception ex)
            {
                MeTopMost(fm);
                blad(string.IsNullOrEmpty(opis_bledu) ? "Błąd połączenia z serwerem SQL: " + baza.SqlSrv : opis_bledu, ex, null, baza.SqlBaza);
                return false;
            }
        }

        /// <summary>
        /// Rezerwuje ile kolejnych identyfikatorów tabeli z ins_ident (ido_wartosc to ostatni użyty)
        /// i zwraca pierwszy z nich; przy błędzie lub braku wpisu zgłasza go i zwraca -1.
        /// </summary>
        public static int tbl_insIdent_max_id(SqlConnection mycon, string tabela, int ile, SqlTransaction trans = null)
        {
            SqlTransaction t = trans;
            try
            {
                if (t == null)
                    t = mycon.BeginTransaction();
                int ostatni;
                using (SqlCommand cmd = new SqlCommand("UPDATE ins_ident SET ido_wartosc = ido_wartosc + @ile WHERE ido_nazwa = @nazwa", mycon, t))
                {
                    cmd.Parameters.AddWithValue("@ile", ile);
                    cmd.Parameters.AddWithValue("@nazwa", tabela);
                    if (cmd.ExecuteNonQuery() != 1)
                        throw new Exception("Brak wpisu tabeli " + tabela + " w ins_ident.");
                    cmd.CommandText = "SELECT ido_wartosc FROM ins_ident WHERE ido_nazwa = @nazwa";
                    ostatni = Convert.ToInt32(cmd.ExecuteScalar());
                }
                if (trans == null)
                    t.Commit();
                return ostatni - ile + 1;
            }
            catch (Exception ex)
            {
                try
                {
                    if (trans == null && t != null)
                        t.Rollback();
                }
                catch (Exception ex1)
                {
                }
                blad("Błąd rezerwacji identyfikatora tabeli " + tabela, ex, mycon, null);
                return -1;
            }
        }

        /// <summary>
        /// Czy NIP podmiotu bazy (adres typu 8) ma te same cyfry co nip. Przy komunikat = True
        /// niezgodność jest zgłaszana; błąd odczytu zgłasza zawsze.
        /// </summary>
        public static bool SprawdzNip(SqlConnection mycon, string nip, bool komunikat, SqlTransaction trans = null)
        {
            DataTable dt = new DataTable();
            string cyfry = new string((nip ?? "").Where(char.IsDigit).ToArray());
            if (!sql_Select(mycon, true, ref dt, "SELECT adr_NIP FROM adr__Ewid WHERE adr_TypAdresu = 8", "Błąd odczytu NIP podmiotu", trans, 30, null))
                return false;
            bool ok = cyfry.Length > 0 && dt.Rows.Count > 0 && new string(dt.Rows[0]["adr_NIP"].ToString().Where(char.IsDigit).ToArray()) == cyfry;
            if (!ok && komunikat)
                info("NIP podmiotu w bazie nie jest zgodny z NIP " + nip);
            return ok;
        }

        /// <summary>
        /// Zapisuje sesję operatora w pd_Sesja dla połączenia tego programu (komputer i proces), zastępując
        /// poprzednią sesję tego procesu. True, gdy się udało.
        /// </summary>
        public static bool SetInsertGT_pd_Sesja(int OperatorId, pdSesjaApplicationId aplikacja, SqlConnection mycon)
        {
            try
            {
                using (SqlCommand cmd = new SqlCommand("DELETE FROM pd_Sesja WHERE ses_Komputer = @komp AND ses_IdProcesu = @proc", mycon))
                {
                    cmd.Parameters.AddWithValue("@komp", Environment.MachineName);
                    cmd.Parameters.AddWithValue("@proc", System.Diagnostics.Process.GetCurrentProcess().Id);
                    cmd.ExecuteNonQuery();
                    cmd.CommandText = "INSERT INTO pd_Sesja (ses_IdUzytkownika, ses_Aplikacja, ses_Komputer, ses_IdProcesu, ses_Start) VALUES (@uz, @apl, @komp, @proc, @start)";
                    cmd.Parameters.AddWithValue("@uz", OperatorId);
                    cmd.Parameters.AddWithValue("@apl", (int)aplikacja);
                    cmd.Parameters.AddWithValue("@start", DateTime.Now);
                    return cmd.ExecuteNonQuery() == 1;
                }
            }
            catch (Exception ex)
            {
                return false;
            }
        }
    }
}
