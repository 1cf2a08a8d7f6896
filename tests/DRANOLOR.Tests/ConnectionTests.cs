using System.Data.SqlClient;
using DRANOLOR.Login;
using SOLBEFEN;
using Xunit;

namespace DRANOLOR.Tests
{
    /// <summary>The SQL Server login of the connection dialog (ConString) and the workspace's reconnect.</summary>
    public class ConnectionTests
    {
        /// <summary>A SQL login kept as the dialog keeps it stays the login when a workspace reconnects (there is no
        /// server here: the connection string shows it), whatever the service's password setting; the dialog shows it again.</summary>
        [Fact]
        public void SqlLoginSurvivesWorkspaceReconnect()
        {
            Global.servName = "localhost"; Global.sqlUser = "planer"; Global.sqlPassword = "secret"; Global.usePassword = false;
            try
            {
                new clsWorkSpace(7);
                var cs = new SqlConnectionStringBuilder(Global.cnn.ConnectionString);
                Assert.Equal("planer", cs.UserID);
                Assert.False(cs.IntegratedSecurity);
                using (var dlg = new ConString())
                    Assert.Equal("planer", new SqlConnectionStringBuilder(dlg.GetConnectionString()).UserID);
            }
            finally { Global.servName = "?"; Global.sqlUser = Global.sqlPassword = ""; Global.cnn = null; }
        }
    }
}
