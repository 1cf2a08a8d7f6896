/*
 * Pairs an old and a new clsWorkSpace, passed in directly or built from each ПланыRow's Код. It
 * exposes the first Планы row of each side and a label joining their file names. Either side may
 * be null, and Name, oldPl and newPl each check for a null workspace.
 */
using System.Windows.Forms;

namespace DRANOLOR.classes
{
    public class clsPodstanovka
    {
        public clsPodstanovka(SOLBEFEN.clsWorkSpace old_ws,
        SOLBEFEN.clsWorkSpace new_ws)
        {
            this.old_ws = old_ws;
            this.new_ws = new_ws;
        }

        public clsPodstanovka(SOLBEFEN.dsSOLBEFEN.ПланыRow oldPl,
            SOLBEFEN.dsSOLBEFEN.ПланыRow newPl)
        {
            // A null row leaves that side's workspace null, which Name shows as "НЕТ" and oldPl or
            // newPl returns as null.
            if (oldPl != null)
                old_ws = new SOLBEFEN.clsWorkSpace(oldPl.Код);
            if (newPl != null)
                new_ws = new SOLBEFEN.clsWorkSpace(newPl.Код);
        }

        ~clsPodstanovka()
        {
            old_ws = null;
            new_ws = null;
        }

        private SOLBEFEN.clsWorkSpace old_ws;
        public SOLBEFEN.clsWorkSpace oldWS
        {
            get { return old_ws; }
            set { old_ws = value; }
        }

        private SOLBEFEN.clsWorkSpace new_ws;
        public SOLBEFEN.clsWorkSpace newWS
        {
            get { return new_ws; }
            set { new_ws = value; }
        }

        /// <summary>
        /// Builds "old =&gt; new" from each side's first ИмяФайла, for example "НЕТ =&gt; B" when
        /// oldWS is null; a workspace with an empty Планы table adds nothing on its side.
        /// </summary>
        public string Name
        {
            get
            {
                string name = "";
                if (oldWS == null)
                    name = "НЕТ";
                else
                    if (oldWS.plds.Планы.Count > 0)
                        name = oldWS.plds.Планы[0].ИмяФайла;
                name += " => ";
                if (newWS == null)
                    name += "НЕТ";
                else
                    if (newWS.plds.Планы.Count > 0)
                    name += newWS.plds.Планы[0].ИмяФайла;
                return name;
            }
        }

        public SOLBEFEN.dsSOLBEFEN.ПланыRow oldPl
        {
            get
            {
                // Returns null, rather than throwing, when the workspace or its plds is missing or
                // Планы is empty.
                if (oldWS != null && oldWS.plds != null && oldWS.plds.Планы.Count > 0)
                    return oldWS.plds.Планы[0];
                else
                    return null;
            }
        }

        public SOLBEFEN.dsSOLBEFEN.ПланыRow newPl
        {
            get
            {
                // Mirrors oldPl for the new side: null unless newWS and its plds exist and hold a
                // plan row.
                if (newWS != null && newWS.plds != null && newWS.plds.Планы.Count > 0)
                    return newWS.plds.Планы[0];
                else
                    return null;
            }
        }
    }
}
