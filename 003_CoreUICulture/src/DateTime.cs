/*
 * Formats System.DateTime values with patterns read from the current thread's culture, and turns
 * loose values into quoted SQL date literals. Format maps a DateTimeFormat choice to one of the
 * pattern properties, and the combined date-time patterns are built from the single date and time
 * patterns, so every result follows the culture the calling thread has at that moment. The cSQLDat
 * overloads accept null, DBNull or anything Conversions.ToDate accepts, and return either a quoted
 * fixed-format string or a null marker. Conversion errors are caught and also return that marker.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Core.UI.Culture
{
    public class DateTime
    {
        public DateTime()
        {
        }
        public enum DateTimeFormat
        {
            LongDate,
            ShortDate,
            LongTime,
            ShortTime,
            LongDateTime,
            ShortDateTime
        }
        /// <summary>
        /// Values outside the six named members, such as a cast integer, fall to the default branch
        /// and get the short date-time pattern.
        /// </summary>
        public static string Format(System.DateTime d, DateTimeFormat f)
        {
            switch (f)
            {
                case DateTimeFormat.LongDate:
                    return Strings.Format(d, LongDate);
                case DateTimeFormat.LongDateTime:
                    return Strings.Format(d, LongDateTime);
                case DateTimeFormat.LongTime:
                    return Strings.Format(d, LongTime);
                case DateTimeFormat.ShortDate:
                    return Strings.Format(d, ShortDate);
                case DateTimeFormat.ShortDateTime:
                    return Strings.Format(d, ShortDateTime);
                case DateTimeFormat.ShortTime:
                    return Strings.Format(d, ShortTime);
                default:
                    return Strings.Format(d, ShortDateTime);
            }
        }

        public static string LongDate
        {
            get
            {
                return System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.LongDatePattern;
            }
        }
        public static string ShortDate
        {
            get
            {
                return System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern;
            }
        }
        public static string LongTime
        {
            get
            {
                return System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.LongTimePattern;
            }
        }
        public static string ShortTime
        {
            get
            {
                return System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortTimePattern;
            }
        }
        /// <summary>
        /// Pairs the short date with the long time, not the long date, joined by one space.
        /// </summary>
        public static string LongDateTime
        {
            get
            {
                return ShortDate + " " + LongTime;
            }
        }
        public static string ShortDateTime
        {
            get
            {
                return ShortDate + " " + ShortTime;
            }
        }

        public static string SQLPattern
        {
            get
            {
                return "dd.MM.yyyy HH:mm:ss";
            }
        }
        /// <summary>
        /// A new array is built on each read, so a caller that changes it affects no other caller.
        /// The first entry equals SQLPattern; the later ones allow one-digit day, month and hour,
        /// or a date alone.
        /// </summary>
        public static string[] SQLPatterns
        {
            get
            {
                string[] Result = { "dd.MM.yyyy HH:mm:ss", 
                                      "d.M.yyyy H:mm:ss",
                                      "dd.MM.yyyy",
                                      "d.M.yyyy"};
                return Result;
            }
        }

        /// <summary>
        /// Any value whose date is year 1, January 1 (the date of DateTime.MinValue) counts as
        /// empty and gives "Null", as null and DBNull do. Any exception from the conversion also
        /// gives "Null". Otherwise the invariant culture keeps the pattern's separators fixed, so a
        /// value at 9:05:03 ends in "09:05:03'".
        /// </summary>
        public static string cSQLDat(object d)
        {
            try
            {
                if (d == null) return "Null";
                if (Information.IsDBNull(d)) return "Null";
                System.DateTime dt = Conversions.ToDate(d);
                if ((dt.Year == 1) & (dt.Month == 1) & (dt.Day == 1)) return "Null";
                return "'" + dt.ToString(Core.UI.Culture.DateTime.SQLPattern, System.Globalization.CultureInfo.InvariantCulture) + "'";
            }
            catch (System.Exception)
            {
                return "Null";
            }
            
        }
        public static string cSQLDat(object d, bool BeginDay)
        {
            return cSQLDat(d, BeginDay, "Null");
        }
        /// <summary>
        /// Any date in year 1 yields NullValue, not only January 1. The time of day is dropped and
        /// replaced by the start of the day or its last whole second. The colons are quoted so they
        /// stay literal rather than becoming the culture's time separator.
        /// </summary>
        public static string cSQLDat(object d, bool BeginDay, string NullValue)
        {
            try
            {
                if (d == null) return NullValue;
                if (Information.IsDBNull(d)) return NullValue;
                System.DateTime dt = Conversions.ToDate(d);
                if (dt.Year == 1) return NullValue;
                if (BeginDay)
                {
                    return "'" + Strings.Format(dt, "dd.MM.yyyy 00':'00':'00") + "'";
                }
                return "'" + Strings.Format(dt, "dd.MM.yyyy 23':'59':'59") + "'";
            }
            catch (System.Exception)
            {
                return NullValue;
            }

        }
    }
}
