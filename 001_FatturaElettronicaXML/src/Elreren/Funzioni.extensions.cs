/*
 * Static helpers for string slicing, null and zero coercion, date and colour formatting, SQL text
 * escaping and MySQL row mapping. Numeric text is normalised by CdblXW, which Nulloto0 and the
 * checksum in CON_CF_PI rely on. Quoting for SQL built by concatenation goes through RP, which
 * Str_to_date, RValuta and RValutaW build on. CON_CF_PI checks an 11 or 13 character numeric code
 * with a Luhn-style digit sum, and hands a 16 character code to CodiceContr to compute its
 * expected last character. LeggiTabella opens a connection, runs the query and calls
 * MapDataToObject once per row; ConvertToObject does similar mapping for the reader's current row.
 */
using FatturaElettronica.Ordinaria;
using MySqlConnector;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Text.RegularExpressions;
using System.Xml.Serialization;




namespace Elreren
{


    public static class ExtensionMethods
    {





        /// <summary>
        /// Escapes text for a single-quoted MySQL literal by doubling backslashes and single
        /// quotes, e.g. O'Brien becomes O''Brien and a\b becomes a\\b; a null input throws because
        /// Replace is called on it.
        /// </summary>
        public static string RP(this string input) // SANIFICO INPUT PER SQL PERCHE' VOUOL DIRE CHE C'è IL DOPPIO APICE
        {

            return input.Replace("\\", "\\\\").Replace("'", "''");
        }



        /// <summary>
        /// Returns the date as year-month-day with dash separators, or "" when IsDateW rejects the
        /// value; the year is not padded, only month and day get two digits.
        /// </summary>
        public static string DataXMLW(this object MyDate)
        {

            if (MyDate.IsDateW())
            {
                return Convert.ToDateTime(MyDate).Year.ToString() + "-" + Convert.ToDateTime(MyDate).Month.ToString().PadLeft(2, '0') + "-" + Convert.ToDateTime(MyDate).Day.ToString().PadLeft(2, '0');
            }

            return "";

        }



        /// <summary>
        /// True when the value's string form parses as a date with the current culture; null and
        /// any parse failure give false.
        /// </summary>
        public static bool IsDateW(this object obj)
        {
            if (obj == null) return false;
            string strDate = obj.ToString();
            try
            {
                DateTime dt = DateTime.Parse(strDate);

                return true;
            }
            catch
            {
                return false;
            }
        }


        /// <summary>
        /// Builds "#RRGGBB" from two uppercase hex digits per channel, e.g. (255,128,0) gives
        /// "#FF8000"; alpha is ignored.
        /// </summary>
        public static string HexConverter(this System.Drawing.Color c)
        {
            string hex = string.Empty;

            try
            {
                hex = "#" + c.R.ToString("X2") + c.G.ToString("X2") + c.B.ToString("X2");
            }
            catch (Exception ex)
            {

            }


            return hex;
        }
        /// <summary>
        /// Builds "RGB(r,g,b)" from the decimal channel values, e.g. "RGB(255,128,0)"; alpha is
        /// ignored.
        /// </summary>
        public static string RGBConverter(this System.Drawing.Color c)
        {
            string hex = string.Empty;

            try
            {
                hex = "RGB(" + c.R.ToString() + "," + c.G.ToString() + "," + c.B.ToString() + ")";
            }
            catch (Exception ex)
            {

            }


            return hex;
        }


        /// <summary>
        /// Formats as day/month/year with two-digit day and month and four-digit year; null gives
        /// "".
        /// </summary>
        public static string DateIT(this DateTime? value)
        {

            if (value == null) { return ""; }

            return Convert.ToDateTime(value).Day.ToString().PadLeft(2, '0') + '/' + Convert.ToDateTime(value).Month.ToString().PadLeft(2, '0') + '/' + Convert.ToDateTime(value).Year.ToString().PadLeft(4, '0');

        }

        /// <summary>
        /// Keeps only word characters, dots, @ and hyphens; the 1.5 second regex timeout yields ""
        /// instead of a partial result.
        /// </summary>
        public static string CleanInput(this string strIn)
        {
            // Replace invalid characters with empty strings.
            try
            {
                return Regex.Replace(strIn, @"[^\w\.@-]", "", RegexOptions.None, TimeSpan.FromSeconds(1.5));
            }
            // If we timeout when replacing invalid characters, 
            // we should return Empty.
            catch (RegexMatchTimeoutException e)
            {
                return String.Empty;
            }
        }

        /// <summary>
        /// Builds year_month_day_hour_minute_second with zero padding and 24-hour hours, so strings
        /// sort in time order.
        /// </summary>
        public static string DataRovescio(this DateTime value)
        {

            return value.Year.ToString().PadLeft(4, '0') + '_' + value.Month.ToString().PadLeft(2, '0') + '_' + value.Day.ToString().PadLeft(2, '0') + '_' + value.Hour.ToString().PadLeft(2, '0') + '_' + value.Minute.ToString().PadLeft(2, '0') + '_' + value.Second.ToString().PadLeft(2, '0');
        }

        /// <summary>
        /// Uppercases only the first character with the current culture; "" is returned unchanged
        /// and null throws on Length.
        /// </summary>
        public static string UppercaseFirstLetter(this string value)
        {
            if (value.Length > 0)
            {
                char[] array = value.ToCharArray();
                array[0] = char.ToUpper(array[0]);
                return new string(array);
            }
            return value;
        }




        /// <summary>
        /// Takes the last nCaratteri characters, e.g. "abcdef".Right(2) gives "ef"; nCaratteri must
        /// not exceed the length, and an empty string or non-positive count returns value
        /// unchanged.
        /// </summary>
        public static string Right(this string value, int nCaratteri)
        {
            if (value.Length > 0 && nCaratteri > 0)
            {

                return (value.Substring(value.Length - nCaratteri, nCaratteri));
            }
            return value;
        }


        /// <summary>
        /// Takes up to nCaratteri leading characters, clamped to the length, so "ab".Left(5) gives
        /// "ab".
        /// </summary>
        public static string Left(this string value, int nCaratteri)
        {

            return value.Substring(0, value.Length >= nCaratteri ? nCaratteri : value.Length);

        }



        /// <summary>
        /// Start position is 1-based: Mid("abcdef",2,3) checks 2+3-1=4 &lt;= 6 and returns "bcd"; a
        /// run past the end returns the rest, and a start beyond the length returns "".
        /// </summary>
        public static string Mid(this string value, int inizio, int nCaratteri)
        {
            if (inizio > value.Length)
            {
                return "";
            }
            if (inizio + nCaratteri - 1 <= value.Length)
            {
                return value.Substring(inizio - 1, nCaratteri);
            }
            return value.Substring(inizio - 1);

        }




        /// <summary>
        /// Replaces each character listed in MyCaratteri with a space, then strips all remaining
        /// non-ASCII characters; e.g. "città" becomes "citt " while "perché" becomes "perch". Null
        /// gives "".
        /// </summary>
        public static string PulisciDaCaratteriSpecialiFE(this string mytesto)
        {


            if (mytesto == null) { return ""; }



            String cT = "";
            string MyCaratteri = "'`àèìòù<>€’°\"";
            for (int i = 0; i < mytesto.Length; i++)
            {
                string MyCar = mytesto.Substring(i, 1);

                if (MyCaratteri.IndexOf(MyCar) == -1)
                {
                    cT = cT + mytesto.Substring(i, 1);
                }
                else
                {
                    cT = cT + " ";

                }


            }
            cT = Regex.Replace(cT, @"[^\u0000-\u007F]", string.Empty);
            return cT;
        }

        /// <summary>
        /// Returns "" when the value is null, zero or not convertible to decimal (NulloToZeroW maps
        /// failures to 0), so "0.00" and "abc" both give "".
        /// </summary>
        public static string ZeroToVuotoW(this object myNumero)
        {

            try
            {
                if (myNumero.NulloToZeroW() == 0)
                {
                    return "";
                }
                else
                {
                    return myNumero.ToString();
                }
            }
            catch
            {
                return "";
            }

        }

        /// <summary>
        /// Converts with Convert.ToDecimal; null or any conversion failure gives 0.
        /// </summary>
        public static decimal NulloToZeroW(this object myNumero)
        {
            try
            {
                if (myNumero != null)
                {
                    return Convert.ToDecimal(myNumero);
                }
                else
                {
                    return 0;
                }
            }
            catch (Exception)
            {
                return 0;
            }
        }

        public static string NulloToVuotoW(this object testo)
        {

            if (testo == null)
            {

                return "";
            }
            else
            {
                return testo.ToString();
            }

        }



        /// <summary>
        /// Parses with Decimal.TryParse under the current culture; null gives false.
        /// </summary>
        public static bool IsNumeric(this string testo)
        {
            if (testo == null) { return false; }
            decimal val = 0;
            return Decimal.TryParse(testo, out val);
        }


        /// <summary>
        /// Accepts only the exact day/month/four-digit-year pattern with the invariant culture;
        /// null or any mismatch gives null.
        /// </summary>
        public static DateTime? ToDate(this string date)
        {
            try
            {
                return DateTime.ParseExact(date, "dd/MM/yyyy", CultureInfo.InvariantCulture);
            }
            catch
            {
                return null;
            }
        }



        /// <summary>
        /// Removes every occurrence, searching again from the start after each cut, so occurrences
        /// formed by a removal also go: "aabb" without "ab" becomes "ab", then "".
        /// </summary>
        public static string RimuoviCarattere(this string testo, string carattere)
        {



            int Pos = testo.IndexOf(carattere);
            while (Pos > -1)
            {
                testo = testo.Substring(0, Pos) + testo.Substring(Pos + carattere.Length, (testo.Length - Pos - carattere.Length));
                Pos = testo.IndexOf(carattere);
            }

            return testo;





        }
    }










    /// <summary>
    /// General helpers for conversion, validation and MySQL access; several are also extension
    /// methods.
    /// </summary>
    public static class Funzioni
    {
        /// <summary>
        /// Copies by XML-serialising the runtime type into memory and deserialising it back, so
        /// only members XmlSerializer handles are carried over; a null obj throws on GetType.
        /// </summary>
        public static T CreateDeepCopy<T>(T obj)
        {

            using (var stream = new MemoryStream())
            {
                var xmlSerializer = new XmlSerializer(obj.GetType());
                xmlSerializer.Serialize(stream, obj);
                stream.Seek(0, SeekOrigin.Begin);

                return (T)xmlSerializer.Deserialize(stream);
            }
        }




        /// <summary>
        /// Returns true only if a read stream to a fixed web address opens; the stream is closed at
        /// once and any exception gives false.
        /// </summary>
        public static bool CheckForInternetConnection()
        {
            try
            {
                using (var client = new WebClient())
                {
                    using (client.OpenRead("http://www.google.com"))
                    {
                        return true;
                    }
                }
            }
            catch
            {
                return false;
            }
        }





        /// <summary>
        /// Builds a MySQL str_to_date expression for day/month/four-digit-year text, escaping
        /// quotes with RP; null becomes an empty literal and a trailing space is appended for
        /// concatenation.
        /// </summary>
        public static string Str_to_date(string mydata)
        {

            return "str_to_date('" + (mydata ?? "").RP() + "','%d/%m/%Y') ";

        }










        /// <summary>
        /// Compares each column name to Campo case-insensitively via ToUpper; a null reader, a null
        /// Campo or any exception gives false.
        /// </summary>
        public static bool EsisteCampo(MySqlDataReader reader, string Campo)
        {

            if (reader == null) { return false; }

            try
            {
                for (int i = 0; i < reader.FieldCount; i++)
                {
                    if (reader.GetName(i).ToUpper() == Campo.ToUpper())
                    { return true; }
                }
                return false;


            }
            catch (Exception ex)
            {
                return false;

            }


        }







        /// <summary>
        /// Empty or null input is accepted as valid.
        /// </summary>
        public static bool CON_CF_PI(string Testo)
        {
            // CF 16 CARATTERI NUMERICO E ALFA
            // CF 11 E 13 CARATTERI SOLO NUMERICO
            // Numerico è: P.Iva  11 caratteri
            // Numerico è; Cod.Fiscale 11-16 caratteri
            // Il controllo viene effettuato Nel caso di Alfanumerico SOLO per i Cod. Fiscali di SOLO 16 caratteri

            if (string.IsNullOrEmpty(Testo)) { return true; }
            string WW = Testo.ToUpper();


            string Temp;

            // A 16 character code is valid only when its last character equals CodiceContr of the
            // first 15; if CodiceContr returns "" the comparison fails.
            if (WW.Length == 16)
            {
                Temp = CodiceContr(WW.Left(15));
                if (WW.Right(1) == Temp)
                { return true; }
                else
                { return false; }
            }

            // Any code longer than 5 whose first two characters are not numeric and not "IT" is
            // accepted unchecked, e.g. "DE123456789"; other lengths not handled below fall through
            // to false.
            if (WW.Length > 5 && WW.Substring(0, 2).IsNumeric() == false && WW.Substring(0, 2).ToUpper() != "IT")
            //  e non son numerici
            { return true; } // qui passano tutto quello che non è @ ecc..., tutto quello con spazi

            short Tot = 0;
            short Tot2;

            short Perc, Perc2, i;
            if (WW.Length == 11 || WW.Length == 13)
            {

                // A 13 character code with a non-numeric two-character prefix is cut to 11
                // characters before the numeric check.
                if (WW.Length == 13 && ExtensionMethods.Left(WW, 2).IsNumeric() == false)
                {
                    WW = WW.Substring(2);

                } // Toglie il prefisso IT o al

                // verificare se NUMERICO
                if (!WW.IsNumeric()) { return false; } // non è Numerico prefisso IT o al non ti filtra + perciò ora lo filtro io



                // Adds the digits at positions 1, 3, 5, 7 and 9.
                for (i = 1; i <= 9; i += 2)
                {
                    Tot += Convert.ToInt16(WW.Substring(i - 1, 1));
                }

                Tot2 = 0;


                // Doubles the digits at positions 2 to 10 and adds the digits of each product, so
                // 8 doubled to 16 adds 1+6.
                for (i = 2; i <= 10; i += 2)
                {
                    Tot2 = (short)CdblXW(Convert.ToInt16(WW.Substring(i - 1, 1)) * 2);

                    if (Tot2 < 10)
                    {
                        Tot += Tot2;

                    }
                    else
                    {
                        Tot += Convert.ToInt16((Tot2.ToString()).Substring(0, 1));
                        Tot += Convert.ToInt16((Tot2.ToString()).Substring(1, 1));
                    }
                }


                // Check digit is (10 - last digit of Tot) mod 10; for "12345678901" the odd digits
                // sum to 25, the doubled even ones to 4+8+3+7+0=22, Tot 47 gives 3, and the final
                // 1 fails.
                Perc = (short)CdblXW((Tot.ToString()).Right(1));


                if (Perc == 0)
                {
                    Perc2 = 0;
                }
                else
                {
                    Perc2 = (short)(10 - Perc);
                }

                if (Perc2 == CdblXW((WW).Right(1)))
                {
                    return true;

                }

            }
            return false; // non è nè cod fiscale formato da tutti numeri  nè PIVA



        }

        /// <summary>
        /// Computes the expected 16th character from 15 characters after trimming and uppercasing;
        /// any other length gives "".
        /// </summary>
        public static string CodiceContr(string t1)
        {
            string text = t1.Trim().ToUpper();
            if (text.Length != 15)
            {
                return "";
            }

            short num = 0;
            // At even positions 2 to 14 a letter adds its alphabet index (A adds 0, C adds 2) and
            // anything else is read as a digit; a non-letter, non-digit makes Convert.ToInt16
            // throw.
            for (short i = 2; i <= 14; i += 2)
            {
                bool flag = false;

                for (short i2 = 65; i2 <= 90; i2 += 1)
                {

                    char[] carattere = text.Substring(i - 1, 1).ToArray();

                    if (carattere[0] == i2)
                    {
                        unchecked
                        {
                            num += i2;
                        }

                        num -= 65;
                        flag = true;
                        break;
                    }
                }

                if (!flag)
                {
                    num += Convert.ToInt16(text.Substring(i - 1, 1));

                }

            }

            string text2 = "BAKPLCQDREVOSFTGUHMINJWZYX";
            string text3 = "10---2-3-4---5-6-7-8-9";
            // At odd positions 1 to 15 the character adds its index in text2 and its index in
            // text3 wherever found; characters in neither add nothing.
            for (short j = 1; j <= 15; j += 2)
            {
                if (text2.IndexOf(text.Substring(j - 1, 1)) != -1)
                {
                    num = (short)(num + text2.IndexOf(text.Substring(j - 1, 1)));
                }

                if (text3.IndexOf(text.Substring(j - 1, 1)) != -1)
                {
                    num = (short)(num + text3.IndexOf(text.Substring(j - 1, 1)));
                }


            }

            // Maps the total to a letter by num mod 26, e.g. 53 gives 1, which gives "B".
            return ((char)((short)(num % 26) + 65)).ToString();

        }



        /// <summary>
        /// Converts a comma decimal separator to a dot and escapes with RP for use in SQL; null
        /// gives "0", e.g. "12,50" gives "12.50".
        /// </summary>
        public static string RValuta(string testo)
        {
            if (testo == null)
            {
                return "0";
            }


            return testo.Replace(",", ".").RP();



        }




        /// <summary>
        /// Normalises number text to a double; null, empty or unparsable text gives 0.
        /// </summary>
        public static double CdblXW(object ww)
        {
            if (ww == null) { return 0; }
            string XX = ww.ToString();
            // With both separators present, dots are taken as thousands separators: "1.234,56"
            // becomes "1234.56"; otherwise "12,5" becomes "12.5".
            if (XX.Contains(",") && XX.Contains("."))
            {

                XX = Funzioni.NullotoVuoto(XX).Trim().Replace(".", "");
                XX = Funzioni.NullotoVuoto(XX).Trim().Replace(",", ".");
            }
            else
            {

                XX = Funzioni.NullotoVuoto(XX).Trim().Replace(",", ".");
            }

            // A leading dot gets a zero, so ".5" becomes "0.5" before the numeric check.
            if (ExtensionMethods.Left(XX, 1) == ".")
            {
                XX = "0" + XX;
            }

            if (XX == "" || !IsNumeric(XX))
            {
                return 0;
            }
            XX = XX.Trim().Replace(".", ",");


            return Convert.ToDouble(XX);





        }



        /// <summary>
        /// Null and DateTime give false; the listed numeric types and Boolean give true without
        /// parsing; everything else must pass Double.Parse under the current culture.
        /// </summary>
        public static bool IsNumeric(object Expression)
        {
            if (Expression == null || Expression is DateTime)
                return false;

            if (Expression is Int16 || Expression is Int32 || Expression is Int64 || Expression is Decimal || Expression is Single || Expression is Double || Expression is Boolean)
                return true;
            try
            {
                if (Expression is string)
                    Double.Parse(Expression as string);
                else
                    Double.Parse(Expression.ToString());
                return true;
            }
            catch
            { } // just dismiss errors but return false
            return false;
        }


        /// <summary>
        /// Null gives "", anything else its ToString result.
        /// </summary>
        public static string NullotoVuoto(object Testo)
        {
            if (Testo == null | Testo == null)
            {
                return "";

            }
            else
            {
                return Testo.ToString();
            }
        }




        /// <summary>
        /// Null gives 0; other values go through CdblXW, so unparsable text also gives 0.
        /// </summary>
        public static decimal Nulloto0(object Testo)
        {
            if (Testo == null)
            {
                return 0;

            }
            else
            {
                return (decimal)CdblXW(Testo);
            }
        }




        /// <summary>
        /// Text that already parses as a date is returned as is; otherwise the first six characters
        /// are read as day, month and two-digit year and joined with slashes.
        /// </summary>
        public static string Pdata(string da)
        {

            if (da.IsDateW())
            {
                return da;
            }
            else
            {
                // Padding with 8 spaces keeps the Substring calls in range for short or null
                // input, which ends up as the blank placeholder "  /  /  ".
                da = da + ' '.Repeat(8);

                string nom = da.Substring(0, 2) + "/" + da.Substring(2, 2) + "/" + da.Substring(4, 2);
                if (!nom.IsDateW())
                { nom = "  /  /  "; }


                return nom;
            }




        }


        /// <summary>
        /// A negative count throws in the string constructor.
        /// </summary>
        public static string Repeat(this char c, int count)
        {
            return new string(c, count);
        }



        /// <summary>
        /// Formats as two-digit 24-hour hour and minute joined by a colon.
        /// </summary>
        public static string FormatoOra(DateTime data)
        {
            return data.Hour.ToString().PadLeft(2, '0') + ":" + data.Minute.ToString().PadLeft(2, '0');
        }


        /// <summary>
        /// Fills a new T from the reader's current row, so Read must already have returned true;
        /// non-null columns go to members matched by name case-insensitively and unmatched columns
        /// are ignored.
        /// </summary>
        public static T ConvertToObject<T>(this MySqlDataReader rd) where T : class, new()
        {

            Type objType = typeof(T);

            var accessor = FastMember.TypeAccessor.Create(objType);
            var members = accessor.GetMembers();

            var t = new T();


            for (int i = 0; i < rd.FieldCount; i++)
            {

                if (!rd.IsDBNull(i))
                {
                    string fieldName = rd.GetName(i);

                    var member = members.FirstOrDefault(m => string.Equals(m.Name, fieldName, StringComparison.OrdinalIgnoreCase));
                    if (member != null)
                    {
                        accessor[t, member.Name] = rd.GetValue(i);
                    }
                }
            }

            return t;
        }


        /// <summary>
        /// Same underscore-separated stamp as DataRovescio, built from DateTime.Now read once per
        /// component.
        /// </summary>
        public static string AdessoRovescio()
        {
            return DateTime.Now.Year.ToString().PadLeft(4, '0') + '_' + DateTime.Now.Month.ToString().PadLeft(2, '0') + '_' + DateTime.Now.Day.ToString().PadLeft(2, '0') + '_' + DateTime.Now.Hour.ToString().PadLeft(2, '0') + '_' + DateTime.Now.Minute.ToString().PadLeft(2, '0') + '_' + DateTime.Now.Second.ToString().PadLeft(2, '0');

        }



        /// <summary>
        /// Picks white when the integer average of the channels is at most 128, else black:
        /// (200,200,0) averages 133 and gives black, (128,128,129) averages 128 and gives white.
        /// </summary>
        public static Color GetContrastColor(this Color c)
        {
            if ((c.R + c.B + c.G) / 3 <= 128)
            {
                return Color.White;
            }
            return Color.Black;
        }
        /// <summary>
        /// Same as RValuta, applied to the value's ToString result.
        /// </summary>
        public static string RValutaW(this object testo)
        {
            if (testo == null)
            {
                return "0";
            }


            return testo.ToString().Replace(",", ".").RP();



        }





        /// <summary>
        /// Reads the whole stream from the start as text and then restores the caller's position.
        /// </summary>
        public static string ReadAll(this MemoryStream memStream)
        {
            var pos = memStream.Position;
            memStream.Position = 0;
            // The StreamReader is not disposed, since disposing it would also close memStream.
            var content = new StreamReader(memStream).ReadToEnd();
            memStream.Position = pos;
            return content;
        }


        /// <summary>
        /// Runs myquery as is, so values in it must already be escaped with RP or Str_to_date; each
        /// row becomes a new T filled by MapDataToObject, and connection, command and reader are
        /// disposed by the using blocks.
        /// </summary>
        public static List<T> LeggiTabella<T>(this string myquery, string ConnectionString) where T : class, new()
        {
            List<T> retVal = new List<T>();

            Type objType = typeof(T);

            var accessor = FastMember.TypeAccessor.Create(objType);
            var members = accessor.GetMembers();

            var t = new T();
            using (var conn = new MySqlConnection(ConnectionString))
            using (var comm = conn.CreateCommand())
            {
                conn.Open();
                comm.CommandText = myquery;
                using (var dr = comm.ExecuteReader())
                {
                    while (dr.Read())
                    {
                        var newObj = new T();
                        (dr).MapDataToObject<T>(newObj);
                        retVal.Add(newObj);

                    }
                }
            }
            return retVal;




        }




        /// <summary>
        /// Writes each non-null column into the member of the object's runtime type whose name
        /// matches it case-insensitively; columns with no matching member are skipped and a null
        /// newObject throws ArgumentNullException.
        /// </summary>
        public static void MapDataToObject<T>(this MySqlDataReader dataReader, T newObject)
        {
            if (newObject == null) throw new ArgumentNullException("newObject");

            // Fast Member used to reduce the time of reflection
            var objectMemberAccessor = FastMember.TypeAccessor.Create(newObject.GetType());

            var propertyNames = objectMemberAccessor.GetMembers()
                .Select(mp => mp.Name);

            for (int i = 0; i < dataReader.FieldCount; i++)
            {
                var propertyName = propertyNames
                    .FirstOrDefault(a => a.Equals(dataReader.GetName(i), StringComparison.InvariantCultureIgnoreCase));

                if (!string.IsNullOrEmpty(propertyName) && !dataReader.IsDBNull(i))
                {
                    objectMemberAccessor[newObject, propertyName]
                    = dataReader.IsDBNull(i) ? null : dataReader.GetValue(i);

                }
            }
        }







    }















}



















namespace Elreren.FatturaElettronicaGit {
    /// <summary>
    /// Empty subclass of FatturaOrdinaria that adds no members.
    /// </summary>
    public class Class1: FatturaOrdinaria
    {
    }
}
