using P3EDriver;
using Xunit;

namespace P3EDriver.Tests
{
    public class P3ESerialDriverTests
    {
        [Fact]
        public void OpeningAPortThatDoesNotExistFailsAndLeavesTheDriverClosed()
        {
            var driver = new P3ESerialDriver();

            Assert.False(driver.IsComportAvailable("/dev/ttyNOSUCHPORT"));
            Assert.False(driver.OpenComport("/dev/ttyNOSUCHPORT", 115200));
            Assert.False(driver.IsOpen());
            Assert.False(driver.IsNodePresent());
        }
    }
}
