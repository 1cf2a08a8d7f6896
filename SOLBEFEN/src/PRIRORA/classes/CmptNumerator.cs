/*
 * Collects competence rows and renumbers them in order of the digits in their codes, counting on
 * from DefNumber.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using SOLBEFEN;

namespace PRIRORA.classes
{
    public class CmptNumerator
    {
        List<SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow> list = new List<SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow>();
        public CmptNumerator(int defNum)
        {
            this.DefNumber = defNum;
        }
        public int DefNumber
        {
            get;
            private set;
        }
        public void AddCmptRow(SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow row)
        {
            this.list.Add(row);
        }
        public void RenumerateCmpt()
        {
            var sortedRows = list.OrderBy(r => {
                // Only digits are kept, so "AB-12" sorts as 12, after "AB-3". Codes without
                // digits, or too long to parse, get key 0 and sort first. Ties keep insertion
                // order.
                var sn = Regex.Replace(r.ШифрКомпетенции.STrim(), @"[^0-9]", "");
                long res = 0;
                if (sn != "") long.TryParse(sn, out res);
                return res;
            });
            int num = 0;
            var l = sortedRows.ToList();
            // With DefNumber 10, rows get 11, 12, 13 and so on.
            l.ForEach(r => r.Номер = this.DefNumber + ++num);
        }
    }
}
