// Stand-in for MMISLog, the maker's usage report sent to its server: nothing is sent and the reply is always empty.
public class MMISLog
{
    public int UserNum { get; }
    public string Info { get; }

    public MMISLog(int userNum, string info) { UserNum = userNum; Info = info; }

    public string GetData() { return ""; }
}
