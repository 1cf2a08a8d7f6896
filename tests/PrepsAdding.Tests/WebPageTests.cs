/*
 * Serves a fixed staff page over a loopback socket, points Program at it through Data.sURL and
 * checks that each Prep* reader splits the teacher cells into the expected entries. ConnectAsync
 * is not awaited, so the test polls the static Program.docum until the load fills it, and it
 * clears that field first. A second test fills Program.docum directly from an in-memory AngleSharp
 * document and checks how posts are split.
 */
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using AngleSharp;
using PrepsAdding;
using Xunit;

public class WebPageTests
{
    /// <summary>
    /// Two teacher rows whose cells are marked with itemprop; the multi-value cells separate their
    /// parts with a slash, a period, &lt;p&gt; elements or &lt;br&gt;, so each split rule is met.
    /// </summary>
    const string Page = @"<html><head><meta charset=""utf-8""></head><body><table>
<tr><td itemprop=""fio"">Иванов Иван Иванович</td><td itemprop=""post"">Заведующий кафедрой/Профессор</td>
<td itemprop=""teachingLevel"">Высшее образование, специалитет</td><td itemprop=""teachingQual"">Инженер. Преподаватель</td>
<td itemprop=""employeeQualification"">Математика. Прикладная математика</td><td itemprop=""degree"">доктор технических наук</td>
<td itemprop=""academStat"">профессор</td><td itemprop=""genExperience"">30 лет 2 мес.</td><td itemprop=""specExperience"">25 лет 1 мес.</td>
<td itemprop=""profDevelopment""><p>Курс 1, 2020 г., 72 ч.</p><p>Курс 2, 2021 г., 36 ч.</p></td></tr>
<tr><td itemprop=""fio"">Петрова Анна Сергеевна</td><td itemprop=""post"">Доцент</td>
<td itemprop=""teachingLevel"">Высшее образование, бакалавриат</td><td itemprop=""teachingQual"">Экономист</td>
<td itemprop=""employeeQualification"">Экономика</td><td itemprop=""degree"">кандидат экономических наук</td>
<td itemprop=""academStat"">доцент</td><td itemprop=""genExperience"">12 лет 5 мес.</td><td itemprop=""specExperience"">10 лет 0 мес.</td>
<td itemprop=""profDevelopment"">Стажировка, 2022 г.<br>Курс 3, 2023 г.</td></tr>
</table></body></html>";

    [Fact(Timeout = 60000)]
    public async Task ReadsTeachersFromAServedPage()
    {
        // A plain socket server: Mono's HttpListener asks for the ANSI code page, which after
        // AngleSharp registers the code-pages provider calls into Windows' kernel32 and fails.
        TcpListener listener = new TcpListener(IPAddress.Loopback, 0);
        listener.Start();
        // Port 0 lets the system pick a free port, and the real port is only known from
        // LocalEndpoint after Start.
        int port = ((IPEndPoint)listener.LocalEndpoint).Port;
        // Handles one connection, the page load, and then closes it.
        Task serve = Task.Run(() =>
        {
            using (TcpClient client = listener.AcceptTcpClient())
            using (NetworkStream stream = client.GetStream())
            {
                StreamReader request = new StreamReader(stream);
                // Reads and discards lines up to the blank line that ends the request headers, or
                // the end of the stream; the request itself is not checked.
                while (!string.IsNullOrEmpty(request.ReadLine())) { }
                byte[] body = Encoding.UTF8.GetBytes(Page);
                // Content-Length counts UTF-8 bytes: each Cyrillic letter takes two, so
                // Page.Length would cut the body short. Connection: close marks the end of the
                // body by closing the socket.
                byte[] head = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK\r\nContent-Type: text/html; charset=utf-8\r\nContent-Length: "
                    + body.Length + "\r\nConnection: close\r\n\r\n");
                stream.Write(head, 0, head.Length);
                stream.Write(body, 0, body.Length);
            }
        });
        try
        {
            // Cleared so the wait loop stops only on the document this load produces, not on one
            // left by another test.
            Program.docum = null;
            Data.sURL = "http://127.0.0.1:" + port + "/staff";
            // Not awaited: the loop waits at most 200 × 100 ms = 20 s for docum to be set, and the
            // asserts run either way.
            Program.ConnectAsync();
            for (int i = 0; i < 200 && Program.docum == null; i++)
                await Task.Delay(100);

            Assert.Equal(new[] { "Иванов Иван Иванович", "Петрова Анна Сергеевна" }, Program.PrepFIO());
            Assert.Equal("Петрова Анна Сергеевна", Program.PrepFIO(1));
            // The slash splits the one cell into two posts.
            Assert.Equal(new[] { "Заведующий кафедрой", "Профессор" }, Program.PrepPost(0));
            Assert.Equal(new[] { "Доцент" }, Program.PrepPost(1));
            Assert.Equal(new[] { "Высшее образование, бакалавриат" }, Program.PrepLevel(1));
            // The cell splits at ". ", and neither part keeps the period.
            Assert.Equal(new[] { "Инженер", "Преподаватель" }, Program.PrepQual(0));
            Assert.Equal(new[] { "Математика", "Прикладная математика" }, Program.PrepEmpQual(0));
            Assert.Equal("кандидат экономических наук", Program.PrepDegree(1));
            Assert.Equal("профессор", Program.PrepStat(0));
            Assert.Equal("30 лет 2 мес.", Program.PrepGenExp(0));
            Assert.Equal("10 лет 0 мес.", Program.PrepSpecExp(1));
            // Paragraphs in the first row and <br> in the second both mark separate course
            // entries.
            Assert.Equal(new[] { "Курс 1, 2020 г., 72 ч.", "Курс 2, 2021 г., 36 ч." }, Program.PrepProfDev_Main(0));
            Assert.Equal(new[] { "Стажировка, 2022 г.", "Курс 3, 2023 г." }, Program.PrepProfDev_Main(1));
        }
        finally
        {
            listener.Stop();
        }
    }

    [Fact]
    public async Task SplitsPostsAtSemicolonsButNotARateWithADecimalComma()
    {
        // The page as ConnectAsync's AngleSharp context reads it, without a server.
        Program.docum = await BrowsingContext.New(Configuration.Default).OpenAsync(r => r.Content(@"<table>
<tr><td itemprop=""post"">Доцент; Старший научный сотрудник</td></tr><tr><td itemprop=""post"">Доцент (0,5)Профессор</td></tr></table>"));

        Assert.Equal(new[] { "Доцент", "Старший научный сотрудник" }, Program.PrepPost(0));
        // The comma inside "(0,5)" does not split the post; the cut falls after the closing
        // parenthesis, where the next post begins without a separator.
        Assert.Equal(new[] { "Доцент (0,5)", "Профессор" }, Program.PrepPost(1));
    }
}
