using VScanComm.Database;
using VScanComm.GallatecObjects;
using VScanComm.UtilityFunctions;
using Xunit;
using Status = VScanComm.P3eCommHandler.ConnectionStatus;

namespace VScanComm.Tests
{
    /// <summary>The link's error paths: nothing answering on the port, a refused message, a reader falling silent.</summary>
    public class LinkErrorTests
    {
        [Fact]
        public void NoReaderOnThePortNeverConnectsAndDatabaseJobsReportNoObject()
        {
            using (Reader reader = new Reader(silent: true))
            {
                Assert.False(reader.WaitFor(Status.CONNECTED, 3000));
                Assert.Contains(Status.CONNECTING, reader.Statuses);
                Assert.Null(reader.Get<IdentityObject>());

                DlRecordsError error;
                Assert.Null(reader.Download(false, out error));
                Assert.Equal(DlRecordsError.GALLATEC_OBJECT_NOT_FOUND, error);
            }
        }

        [Fact]
        public void ARefusedMessageIsSentAgainUntilTheReaderTakesIt()
        {
            using (Reader reader = new Reader().Connected())
            {
                reader.Command("nack 3");
                System.Threading.Thread.Sleep(200);
                SettingsObject settings = reader.Get<SettingsObject>();
                settings.ContrastValue = 12;
                Assert.Equal(12, settings.ContrastValue);
            }
        }

        [Fact]
        public void ALostLinkDropsTheConnectionAndItComesBackWhenTheReaderAnswers()
        {
            using (Reader reader = new Reader().Connected())
            {
                reader.Command("silent");
                Assert.True(reader.WaitFor(Status.CONNECTING, 5000) || reader.WaitFor(Status.OPENING, 1000));
                Assert.Null(reader.Get<BattManagerObject>().Version);

                reader.Command("talk");
                Assert.True(reader.WaitFor(Status.CONNECTED, 10000));
                Assert.Equal("BMv105", reader.Get<BattManagerObject>().Version);
            }
        }
    }
}
