/*
 * Drives P3ESerialDriver against a port that does not exist and against the port linked by
 * StandInReader, checking presence detection, confirmed and queued sends, and how answers come
 * back through Receive. Each test with a reader opens the port, polls IsNodePresent, calls
 * EnableQueue before the sends whose answers it reads, and closes the port at the end. The
 * reader's behaviour is steered by StandInReader.Command, which hands a line to the program
 * serving the port, so a short sleep follows each command before the tests rely on it.
 */
using System;
using System.Collections.Generic;
using System.IO;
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
            // Console output is swapped for a StringWriter so anything the driver writes there
            // shows up, and finally puts the original writer back even when an assertion fails.
            TextWriter console = Console.Out;
            StringWriter output = new StringWriter();
            Console.SetOut(output);
            try
            {
                var driver = new P3ESerialDriver();
                // The driver, logging nothing, leaves the program's console output open.
                Console.Write("still open");
                Assert.Equal("still open", output.ToString());

                Assert.False(driver.IsComportAvailable("/dev/ttyNOSUCHPORT"));
                Assert.False(driver.OpenComport("/dev/ttyNOSUCHPORT", 115200));
                Assert.False(driver.IsOpen());
                Assert.False(driver.IsNodePresent());
                // A freeze (as for a firmware load) does not make the absent node present.
                driver.FreezeConnection();
                driver.UnFreezeConnection();
                Assert.False(driver.IsNodePresent());
            }
            finally
            {
                Console.SetOut(console);
            }
        }

        [Fact]
        public void TheReaderOnTheLinkBecomesPresentAndAnswersAConfirmedMessage()
        {
            using (StandInReader reader = new StandInReader())
            {
                var driver = new P3ESerialDriver();
                Assert.True(driver.IsComportAvailable(reader.Port));
                Assert.True(driver.OpenComport(reader.Port, 115200));
                // Polls up to 150 times at 20 ms, about 3 s, for the node to be reported present;
                // the assertion after it fails if it never is.
                for (int i = 0; i < 150 && !driver.IsNodePresent(); i++) Thread.Sleep(20);
                Assert.True(driver.IsNodePresent());

                driver.EnableQueue();
                // 0x45 is property 5 of address 0 with bit 0x40 set, a GET; the answer carries the
                // property with 0x80 set, 0x85, followed by the ASCII bytes of the value stored
                // there.
                Assert.True(driver.SendConfirmed(new byte[] { 0x00, 0x45 }));
                byte[] answer = null;
                for (int i = 0; i < 100 && answer == null; i++) { answer = driver.Receive(); Thread.Sleep(20); }
                Assert.Equal(new byte[] { 0x00, 0x85, 0x20, 0x20, 0x20, 0x20, 0x56, 0x50, 0x35, 0x30, 0x30, 0x32 }, answer);

                // A stray byte read with the answer's frame is dropped, and the frame is still taken.
                reader.Command("trail 1");
                // Gives the program serving the port time to read the command from its input
                // before the next frame goes out.
                Thread.Sleep(200);
                Assert.True(driver.SendConfirmed(new byte[] { 0x00, 0x45 }));
                answer = null;
                for (int i = 0; i < 100 && answer == null; i++) { answer = driver.Receive(); Thread.Sleep(20); }
                Assert.Equal((byte)0x85, answer?[1]);

                driver.CloseComport();
                Assert.False(driver.IsOpen());
            }
        }

        [Fact]
        public void AConfirmedMessageSentWhileAQueuedOneIsInFlightIsSentAfterIt()
        {
            using (StandInReader reader = new StandInReader())
            {
                var driver = new P3ESerialDriver();
                Assert.True(driver.OpenComport(reader.Port, 115200));
                for (int i = 0; i < 150 && !driver.IsNodePresent(); i++) Thread.Sleep(20);
                driver.EnableQueue();

                // The reader refuses the queued message ten times, so it is still in flight when the
                // confirmed one is given; only the queued message's ACK follows.
                reader.Command("nack 10");
                Thread.Sleep(200);
                // A GET of property 2, answered as 0x82; with refusals pending it is still being
                // resent when the confirmed GET below is given.
                Assert.True(driver.Send(new byte[] { 0x00, 0x42 }));
                Thread.Sleep(200);
                Assert.True(driver.SendConfirmed(new byte[] { 0x00, 0x45 }));

                List<byte> answered = new List<byte>();
                for (int i = 0; i < 150 && !answered.Contains(0x85); i++)
                {
                    byte[] answer = driver.Receive();
                    if (answer != null) answered.Add(answer[1]); else Thread.Sleep(20);
                }
                // The queued answer has to arrive before the confirmed one, with nothing else in
                // between.
                Assert.Equal(new byte[] { 0x82, 0x85 }, answered);
                driver.CloseComport();
            }
        }
    }
}
