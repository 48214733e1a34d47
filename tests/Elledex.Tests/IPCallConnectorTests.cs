using System.IO;
using Xunit;

namespace Elledex.Tests
{
    public class IPCallConnectorTests
    {
        [Fact]
        public void ExeIsBuilt()
        {
            Assert.True(File.Exists(Path.Combine(TestPaths.Bin, "IPAddInIPCallConnector.exe")));
        }
    }
}
