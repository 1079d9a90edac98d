/*
 * Drives the XPA serial Worker through ScriptedPort, whose reply to each write is given by a
 * function of the text written. The tests cover batches sent by SendCommands, which stop at the
 * first timeout, and named queues filled by AddQueueCmd that are worked through once the worker is
 * enabled. They also cover port failures and silent radios reported through QueueError, and the
 * DLE escaping of binary frames.
 */
using System;
using System.IO;
using System.Linq;
using System.Threading;
using Garteno.XPASerial;
using Xunit;

using GartenoTerminalsLoginManager.Tests;

namespace GartenoXPASerial.Tests
{
    public class WorkerTests
    {
        private static byte[] Bytes(string text)
        {
            // Keeps the low byte of each char, so characters up to 0xFF map to the same byte
            // value, where ASCII encoding would replace any above 0x7F.
            return text.Select(c => (byte)c).ToArray();
        }

        [Fact]
        public void SendCommandsMatchesEachReplyToOneOfItsCodes()
        {
            // The first command is answered with its echo and the code '>', the second with the
            // code E05 alone, so each reply ends in a different one of the two codes.
            var port = new ScriptedPort(w => w == "p01\r" ? "p01\r>" : w == "i34\r" ? "E05" : "");
            using (var worker = new Worker(port, "COM3"))
            {
                var completed = 0;
                worker.CommandComplete += (s, e) => completed++;
                worker.CommandTimeout = 2000;
                var codes = new[] { ">", "E05" };

                worker.SendCommands(new[] { new SerialCommand("p01\r", codes), new SerialCommand("i34\r", codes) });

                Assert.True(port.IsOpen);
                Assert.Equal("COM3", port.PortName);
                Assert.Equal(19200, port.BaudRate);
                Assert.Equal("p01\ri34\r", port.Written);
                Assert.False(worker.Timedout);
                Assert.Equal("p01\r>E05", worker.GetCompleteBuffer());
                // The event is raised once for the whole batch, not once per command.
                Assert.Equal(1, completed);
            }
        }

        [Fact]
        public void ASilentRadioTimesOutAtTheFirstCommand()
        {
            var port = new ScriptedPort(w => "");
            using (var worker = new Worker(port, "COM3"))
            {
                worker.CommandTimeout = 300;
                worker.SendCommands(new[] { new SerialCommand("#", new[] { ">" }), new SerialCommand("p01\r", new[] { ">" }) });

                Assert.True(worker.Timedout);
                // After the first command times out, the second is never written.
                Assert.Equal("#", port.Written);
                Assert.Equal("", worker.GetCompleteBuffer());
            }
        }

        [Fact]
        public void QueuedCommandsAreSentInTurnUntilTheQueueIsEnded()
        {
            // The reply to each command is its text without the CR, followed by '-', the
            // terminator the queue waits for.
            var port = new ScriptedPort(w => w.TrimEnd('\r') + "-");
            using (var worker = new Worker(port, "COM3"))
            {
                worker.CommandTimeout = 2000;
                worker.StartQueue("slider");
                worker.AddQueueCmd("slider", "a1\r", '-');
                worker.AddQueueCmd("slider", "a2\r", '-');
                worker.Enabled = true;
                worker.EndQueue("slider");
                // Once a queue is ended, it takes no further commands.
                Assert.Throws<InvalidOperationException>(() => worker.AddQueueCmd("slider", "a3\r", '-'));

                var deadline = DateTime.UtcNow.AddSeconds(10);
                while (!worker.QueueReady("slider") && DateTime.UtcNow < deadline) Thread.Sleep(20);

                Assert.True(worker.QueueReady("slider"));
                Assert.Equal("a1\ra2\r", port.Written);
                Assert.Equal("a1-a2-", worker.GetCompleteBuffer());
                while (!worker.Ready && DateTime.UtcNow < deadline) Thread.Sleep(20);
                Assert.True(worker.Ready);
            }
        }

        [Fact]
        public void APortFailureIsReportedThroughQueueError()
        {
            var port = new ScriptedPort(w => { throw new IOException("unplugged"); });
            using (var worker = new Worker(port, "COM3"))
            {
                var errors = new SemaphoreSlim(0);
                var completed = 0;
                worker.QueueError += (s, e) => errors.Release();
                worker.CommandComplete += (s, e) => completed++;
                worker.CommandTimeout = 1000;

                worker.SendCommands(new[] { new SerialCommand("#", new[] { ">" }) });
                // Wait(0) succeeds only if the error was raised before SendCommands returned, and
                // the batch still counts as completed.
                Assert.True(errors.Wait(0));
                Assert.Equal(1, completed);

                // Queue q was never started with StartQueue; the command is still sent, the port
                // fails again, and the error is awaited for up to five seconds.
                worker.AddQueueCmd("q", "a1\r", '-');
                Assert.True(errors.Wait(5000));
            }
        }

        [Fact]
        public void AQueuedCommandThatGetsNoReplyIsReportedThroughQueueError()
        {
            var port = new ScriptedPort(w => "");
            using (var worker = new Worker(port, "COM3"))
            {
                var errors = new SemaphoreSlim(0);
                worker.QueueError += (s, e) => errors.Release();
                worker.CommandTimeout = 300;

                worker.AddQueueCmd("slider", "a1\r", '-');
                Assert.True(errors.Wait(5000));
                // The command is written once even though its queue was never started, and the
                // missing reply is what reports the error.
                Assert.Equal("a1\r", port.Written);
            }
        }

        [Fact]
        public void BinaryDataIsEscapedOnTheWayOutAndUnescapedOnTheWayBack()
        {
            // DLE (0x10) escapes CR, DLE, '>' and '^'; the last byte sent is always CR.
            var port = new ScriptedPort(w => w == "\x85\x10\x10\x0D" ? "\x01\x10\x3E\x02\x3E" : "");
            using (var worker = new Worker(port, "COM3"))
            {
                worker.CommandTimeout = 2000;
                var command = Bytes("\x85\x10\xFF");

                // In the reply, DLE 0x3E is an escaped data byte and the final bare 0x3E is the
                // terminator: the escape is dropped and the terminator is kept in the returned
                // bytes.
                Assert.Equal(Bytes("\x01\x3E\x02\x3E"), worker.SendBinaryData(command, 0x3E));

                byte[] posted = null;
                var completed = new ManualResetEvent(false);
                worker.BinaryData += (s, e) => posted = e.Data;
                worker.CommandComplete += (s, e) => completed.Set();
                // The posted form delivers the same unescaped reply through BinaryData before
                // CommandComplete lets the wait end.
                worker.PostBinaryCommand(command, 0x3E);
                Assert.True(completed.WaitOne(5000));
                Assert.Equal(Bytes("\x01\x3E\x02\x3E"), posted);
            }
        }
    }
}
