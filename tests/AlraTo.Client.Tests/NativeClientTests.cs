/*
 * Runs the native-library client that ClientFactory builds for UMX_C_Wrapper against a terminal at
 * 127.0.0.1. It checks the whole cycle: connecting, settings and files read back, door status
 * raised through the library's callback, and the lock rules between two clients. Each test makes
 * fresh clients with Create and disconnects them in a finally block, so a failed assertion still
 * releases the terminal's lock for the next test. The expected serial and version come from
 * CMI_TERMINAL_SERIAL and CMI_TERMINAL_VERSION when those are set.
 */
using System;
using System.Threading;
using AlraTo.Client.Enums;
using AlraTo.Client.Events;
using Xunit;

namespace AlraTo.Client.Tests
{
    /// <summary>
    /// The native-library client (UMX_C_Wrapper) against the stand-in libraries of stubs/umxnative.
    /// </summary>
    public class NativeClientTests
    {
        static IUMXClient Create()
        {
            return (IUMXClient)new ClientFactory().Client(ClientType.UMX_C_Wrapper);
        }

        [Fact]
        public void ConnectsReadsAndWritesSettingsAndDisconnects()
        {
            IUMXClient client = Create();
            Assert.Equal(ClientType.UMX_C_Wrapper, client.ClientType);
            Assert.True(client.Connect("127.0.0.1", "", false, false, false, false));
            try
            {
                Assert.True(client.IsConnected());
                Assert.Equal(Environment.GetEnvironmentVariable("CMI_TERMINAL_SERIAL") ?? "CMI0000001", client.SerialNumber);
                client.SetConfigInt("launcher.volume", 7);
                client.SetConfigString("launcher.title", "Ingresso");
                client.SetConfigBool("launcher.audio", true);
                Assert.Equal(7, client.GetConfigInt("launcher.volume"));
                Assert.Equal("Ingresso", client.GetConfigString("launcher.title"));
                Assert.True(client.GetConfigBool("launcher.audio"));
                // A key never written makes the getter throw ArgumentException rather than return
                // a default value.
                Assert.Throws<ArgumentException>(() => client.GetConfigInt("launcher.unknown"));

                client.SetCameraMode(CameraMode.Slave);
                Assert.Equal(CameraMode.Slave, client.GetCameraMode());
                client.SaveFileToDevice(UploadFile.TimeSchedule, new byte[] { 1, 2, 3 }, "U1");
                Assert.Equal(new byte[] { 1, 2, 3 }, client.LoadFileFromDevice(UploadFile.TimeSchedule, "U1"));
            }
            finally
            {
                client.Disconnect();
            }
            Assert.False(client.IsConnected());
            // Once disconnected, calls fail with LockStateException, not with a false or empty
            // result.
            Assert.Throws<LockStateException>(() => client.GetConfigInt("launcher.volume"));
        }

        [Fact]
        public void DoorStatusComesThroughTheLibraryCallback()
        {
            IUMXClient client = Create();
            // The event is raised on the library's callback thread, so the handler only queues it,
            // and the test thread waits on TryTake with a 5000 ms limit.
            var received = new System.Collections.Concurrent.BlockingCollection<DoorStatusEventArgs>();
            client.onDoorStatus += e => received.Add(e);
            Assert.True(client.Connect("127.0.0.1", "", false, false, 1000, true, 100, false, 5000));
            try
            {
                DoorStatusEventArgs first;
                // The first event follows the connect on its own, with the relay reported as 0.
                Assert.True(received.TryTake(out first, 5000));
                Assert.Equal("127.0.0.1", first.IPAddress);
                Assert.Equal(0, first.DoorStatus.Relay);

                // Driving the relay must produce a second event that reports it as 1.
                client.Relay(false, 300);
                DoorStatusEventArgs opened;
                Assert.True(received.TryTake(out opened, 5000));
                Assert.Equal(1, opened.DoorStatus.Relay);
            }
            finally
            {
                client.Disconnect();
            }
        }

        [Fact]
        public void LockRulesAndRefusals()
        {
            IUMXClient first = Create(), second = Create();
            Assert.Throws<LockStateException>(() => first.Connect("127.0.0.1", "", false, false, false, false, -1, false, false, "root", "wrong"));
            Assert.Throws<InvalidSerialNumberException>(() => first.Connect("127.0.0.1", "OTHER", true, false, false, false));
            Assert.False(first.IsConnected());

            var lost = new ManualResetEventSlim();
            first.onDisconnected += e => lost.Set();
            Assert.True(first.Connect("127.0.0.1", "", false, false, 1000, false, 1000, true, 100));
            try
            {
                // While first holds the lock, a plain Connect just returns false. StealConnect
                // takes the lock over, and first learns of this through onDisconnected.
                Assert.False(second.Connect("127.0.0.1", "", false, false, false, false));
                Assert.True(second.StealConnect("127.0.0.1", "", false, false, false, false));
                // The 5000 ms wait gives the displaced client's disconnect event time to arrive
                // before its state is checked.
                Assert.True(lost.Wait(5000));
                Assert.False(first.IsConnected());
                Assert.Throws<LockStateException>(() => first.GetVersion());
                Assert.Equal(Environment.GetEnvironmentVariable("CMI_TERMINAL_VERSION") ?? "1.2.34", second.GetVersion());

                // The in-process matcher needs the maker's licence, which the stand-in refuses.
                Assert.Equal(UMXResult.CMID_LICENSE_ERR, second.InitDispatcher(1, 10));
            }
            finally
            {
                // first is disconnected here too, although it has already lost the lock, so that
                // call must not throw.
                first.Disconnect();
                second.Disconnect();
            }
        }
    }
}
