// Stand-in for the PadegUCA.Declension COM object (Russian grammatical cases of a full name), created by CreateObject("PadegUCA.Declension").
using System;
using System.Runtime.InteropServices;

namespace PadegUCA
{
    [ComVisible(true), ProgId("PadegUCA.Declension")]
    public class Declension
    {
        /// <summary>"Surname Name Patronymic" in case padeg (1 nominative, 2 genitive, 3 dative, 4 accusative, 5 instrumental, 6 prepositional); sex "м"/"ж".</summary>
        public string GetFIOPadeg(string lastName, string firstName, string middleName, string sex, int padeg)
        {
            bool female = (sex ?? "").Trim().ToLower().StartsWith("ж") || (sex ?? "").Trim().ToLower().StartsWith("f")
                || (middleName ?? "").EndsWith("на");
            int k = Math.Max(1, Math.Min(6, padeg)) - 1;
            return string.Join(" ", new[] { Surname(lastName, female, k), Name(firstName, female, k), Patronymic(middleName, k) }).Trim();
        }

        // Endings for cases 2..6 (genitive, dative, accusative, instrumental, prepositional).
        private static string End(string w, int cut, string[] ends, int k) => k == 0 || string.IsNullOrEmpty(w) ? w : w.Substring(0, w.Length - cut) + ends[k - 1];

        private static string Surname(string w, bool female, int k)
        {
            if (string.IsNullOrEmpty(w)) return "";
            string l = w.ToLower();
            if (female)
            {
                if (l.EndsWith("ова") || l.EndsWith("ева") || l.EndsWith("ина") || l.EndsWith("ына")) return End(w, 1, new[] { "ой", "ой", "у", "ой", "ой" }, k);
                if (l.EndsWith("ая")) return End(w, 2, new[] { "ой", "ой", "ую", "ой", "ой" }, k);
                return w;
            }
            if (l.EndsWith("ов") || l.EndsWith("ев") || l.EndsWith("ин") || l.EndsWith("ын")) return End(w, 0, new[] { "а", "у", "а", "ым", "е" }, k);
            if (l.EndsWith("ий") || l.EndsWith("ый")) return End(w, 2, new[] { "ого", "ому", "ого", "им", "ом" }, k);
            if (l.EndsWith("ой")) return End(w, 2, new[] { "ого", "ому", "ого", "ым", "ом" }, k);
            return Name(w, false, k);
        }

        private static string Name(string w, bool female, int k)
        {
            if (string.IsNullOrEmpty(w)) return "";
            string l = w.ToLower();
            char last = l[l.Length - 1], prev = l.Length > 1 ? l[l.Length - 2] : ' ';
            bool soft = "гкхжчшщ".IndexOf(prev) >= 0;
            if (l.EndsWith("ия")) return End(w, 1, new[] { "и", "и", "ю", "ей", "и" }, k);
            if (last == 'я') return End(w, 1, new[] { "и", "е", "ю", "ей", "е" }, k);
            if (last == 'а') return End(w, 1, new[] { soft ? "и" : "ы", "е", "у", "жчшщц".IndexOf(prev) >= 0 ? "ей" : "ой", "е" }, k);
            if (female) return w;
            if (l.EndsWith("ий")) return End(w, 1, new[] { "я", "ю", "я", "ем", "и" }, k);
            if (last == 'й') return End(w, 1, new[] { "я", "ю", "я", "ем", "е" }, k);
            if (last == 'ь') return End(w, 1, new[] { "я", "ю", "я", "ем", "е" }, k);
            if ("бвгджзклмнпрстфхцчшщ".IndexOf(last) >= 0) return End(w, 0, new[] { "а", "у", "а", "жчшщц".IndexOf(last) >= 0 ? "ем" : "ом", "е" }, k);
            return w;
        }

        private static string Patronymic(string w, int k)
        {
            if (string.IsNullOrEmpty(w)) return "";
            string l = w.ToLower();
            if (l.EndsWith("ич")) return End(w, 0, new[] { "а", "у", "а", "ем", "е" }, k);
            if (l.EndsWith("на")) return End(w, 1, new[] { "ы", "е", "у", "ой", "е" }, k);
            return w;
        }
    }
}
