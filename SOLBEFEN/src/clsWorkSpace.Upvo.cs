namespace SOLBEFEN
{
    /// <summary>Члены рабочей области, которые вызывает часть 005 (UPVODLL).</summary>
    public partial class clsWorkSpace
    {
        /// <summary>Индекс блока по умолчанию для плана без третьего блока магистратуры (MagM3).</summary>
        public string BlockIndexByDefault(int n, dsSOLBEFEN.ПланыRow plr)
        {
            return BlockIndexByDefault(n, plr, false);
        }
    }
}
