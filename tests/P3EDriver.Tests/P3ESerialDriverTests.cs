using System.Threading;
using P3EDriver;
using VScanComm.Tests;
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

        [Fact]
        public void TheReaderOnTheLinkBecomesPresentAndAnswersAConfirmedMessage()
        {
            using (StandInReader reader = new StandInReader())
            {
                var driver = new P3ESerialDriver();
                Assert.True(driver.IsComportAvailable(reader.Port));
                Assert.True(driver.OpenComport(reader.Port, 115200));
                for (int i = 0; i < 150 && !driver.IsNodePresent(); i++) Thread.Sleep(20);
                Assert.True(driver.IsNodePresent());

                driver.EnableQueue();
                Assert.True(driver.SendConfirmed(new byte[] { 0x00, 0x45 }));
                byte[] answer = null;
                for (int i = 0; i < 100 && answer == null; i++) { answer = driver.Receive(); Thread.Sleep(20); }
                Assert.Equal(new byte[] { 0x00, 0x85, 0x20, 0x20, 0x20, 0x20, 0x56, 0x50, 0x35, 0x30, 0x30, 0x32 }, answer);

                driver.CloseComport();
                Assert.False(driver.IsOpen());
            }
        }
    }
}
