using System;
using AlraTo.Client.Entities;
using AlraTo.Client.Events;
using AlraTo.Client.Operators;
using AlraTo.Client.Packets;
using System.ComponentModel;

namespace AlraTo.Client
{
    /// <summary>
    /// Provides operations that are specific to FMX devices.
    /// </summary>
    public sealed class FMXClient : ClientBase, IFMXClient
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="FMXClient"/> class.
        /// </summary>
        public FMXClient()
            : base()
        {
            RawData = true;
            ImageData = true;
            VerticalFlip = false;
            YUVSub2Mode = true;
            FaceYUVSub2Mode = true;
        }

        /// <summary>
        /// Connects to the device given the IP address and the serial number.
        /// </summary>
        /// <param name="ipAddress">The IP address of the device.</param>
        /// <param name="serialNumber">The serial number of the device.</param>
        /// <param name="checkSNEnabled">Set this to true if serial number is to be validated.</param>
        /// <param name="matchMonitor">Set this to true if match event are to be monitored. By default set to true.</param>
        /// <param name="doorMonitor">Set this to true if door status is to be monitored. By default set to true.</param>
        /// <param name="heartBeat">Set this to true if client is to monitor device connectivity. By default set to false.</param>
        /// <param name="timeout">>Set the socket timeout milliseconds, if it is not set, the default is 1 minutes.</param>
        /// <returns>True if connected to the device. Otherwise, false.</returns>
        /// <exception cref="DeviceNotFoundException"></exception>
        /// <exception cref="InvalidHostException"></exception>
        /// <exception cref="InvalidSerialNumberException"></exception>
        /// <exception cref="SerialNumberCheckNotEnabledException"></exception>
        /// <exception cref="WebException"></exception>
        public bool Connect(string ipAddress, string serialNumber, bool checkSNEnabled, bool matchMonitor = true, bool doorMonitor = true, bool heartBeat = false, int timeout = -1, string id = "", string pwd = "")
        {
            return Connect(ipAddress, serialNumber, checkSNEnabled, matchMonitor, doorMonitor, heartBeat, timeout, false, false, id, pwd);
        }

        /// <summary>
        /// Steal connects to the device given the IP address and the serial number.
        /// </summary>
        /// <param name="ipAddress">The IP address of the device.</param>
        /// <param name="serialNumber">The serial number of the device.</param>
        /// <param name="checkSNEnabled">Set this to true if serial number is to be validated.</param>
        /// <param name="matchMonitor">Set this to true if match event are to be monitored. By default set to true.</param>
        /// <param name="doorMonitor">Set this to true if door status is to be monitored. By default set to true.</param>
        /// <param name="heartBeat">Set this to true if client is to monitor device connectivity. By default set to false.</param>
        /// <param name="timeout">>Set the socket timeout milliseconds, if it is not set, the default is 1 minutes.</param>
        /// <returns>True if connected to the device. Otherwise, false.</returns>
        /// <exception cref="DeviceNotFoundException"></exception>
        /// <exception cref="InvalidHostException"></exception>
        /// <exception cref="InvalidSerialNumberException"></exception>
        /// <exception cref="SerialNumberCheckNotEnabledException"></exception>
        /// <exception cref="WebException"></exception>
        public bool StealConnect(string ipAddress, string serialNumber, bool checkSNEnabled, bool matchMonitor = true, bool doorMonitor = true, bool heartBeat = false, int timeout = -1, string id = "", string pwd = "")
        {
            return StealConnect(ipAddress, serialNumber, checkSNEnabled, matchMonitor, doorMonitor, heartBeat, timeout, false, false, id, pwd);
        }

        /// <summary>
        /// Asynchronously reads card data without blocking the calling thread.
        /// </summary>
        /// <param name="timeout">The time limit, in seconds, to read the card data.</param>
        /// <remarks>
        /// Waits until we get the card data from the device.
        /// </remarks>
        /// <example>
        /// <code>
        /// using AlraTo.Client;
        /// 
        /// public class Program
        /// {
        ///     static void Main(string[] args)
        ///     {
        ///         try
        ///         {
        ///             IClient client = new FMXClient();
        ///             client.CardReadCompleted += new EventHandler&lt;CardReadCompletedEventArgs&gt;(client_CardReadCompleted);
        ///             client.Connect("192.168.5.9", "ffffffffffffffff", false);
        ///             client.StartReadCard();
        ///         }
        ///         catch (Exception ex)
        ///         {
        ///             // Log
        ///         }
        ///     }
        /// 
        ///     static void client_CardReadCompleted(object sender, CardReadCompletedEventArgs e)
        ///     {
        ///         // You get a CardReadCompletedEventArgs object that will get invoked 
        ///         // when you connect to the device in listening mode.
        ///      }
        /// }
        /// </code>
        /// </example>
        public override void StartReadCard(double timeout)
        {
            // thisLock keeps card reads from running at the same time as other client operations
            // that use the same connection.
            lock (thisLock)
            {
                CameraConfigurationOperations _cameraConfigurationOperations = new CameraConfigurationOperations(_emaLockingConnection);
                CameraConfigurationData _cameraConfigurationData = _cameraConfigurationOperations.GetCameraConfig();
                // Card reading is allowed only when the camera is in Slave mode. Any other mode
                // throws before the device is told to start reading.
                if (_cameraConfigurationData.CameraMode != nameof(Enums.CameraMode.Slave))
                {
                    throw new InvalidCaptureModeException(_cameraConfigurationData.CameraMode);
                }

                ControlOperations _controlOperations = new ControlOperations(_emaLockingConnection);
                _controlOperations.StartReadCard();

                // The card worker and its handlers are set up once and reused. RunWorkerAsync
                // throws if the previous read is still running.
                if (_cardThread == null)
                {
                    _cardThread = new CardThread(new ControlOperations(_emaLockingConnection), AlraTo.Client.ClientType.FMX);
                    _cardThread.WorkerSupportsCancellation = true;
                    _cardThread.CardReadingEvent += new CardThread.CardReadingEventHandler(_cardThread_CardReadingEvent);
                    _cardThread.TimeOutEvent += new CardThread.TimeOutEventHandler(_cardThread_TimeOutEvent);
                    _cardThread.RunWorkerCompleted += new RunWorkerCompletedEventHandler(_cardThread_RunWorkerCompleted);
                }

                // The timeout is passed through as a boxed double. Whatever reads the worker
                // argument has to unbox it as a double.
                _cardThread.RunWorkerAsync(timeout);
            }
        }

        private void _cardThread_CardReadingEvent(string card)
        {
            OnCardReadCompleted(card);
        }

        private void _cardThread_TimeOutEvent()
        {
            OnCardReadTimeout();
        }

        /// <summary>
        /// A worker that faults is reported through OnCardReadError. It does not reach the caller
        /// of StartReadCard.
        /// </summary>
        private void _cardThread_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            if (e.Error != null)
            {
                OnCardReadError(e.Error);
            }
        }

        /// <summary>
        /// Starts the capture.
        /// </summary>
        /// <example>
        /// <code>
        /// using System;
        /// using AlraTo.Client;
        /// using AlraTo.Client.Entities;
        /// using AlraTo.Client.Events;
        /// 
        /// public class Program
        /// {
        ///     static void Main(string[] args)
        ///     {
        ///         IClient client = new FMXClient();
        ///         client.CaptureCompleted += new EventHandler&lt;CaptureCompletedEventArgs&gt;(client_CaptureCompleted);
        ///         client.Connect("192.168.5.9", "ffffffffffffffff", false);
        ///         client.RawData = true;
        ///         client.ImageData = true;
        ///         client.YUVSub2Mode = false;
        ///         client.FaceYUVSub2Mode = true;
        ///         client.StartCapture();
        ///     }
        /// 
        ///     static void client_CaptureCompleted(object sender, CaptureCompletedEventArgs e)
        ///     {
        ///         // You get a CaptureCompletedEventArgs object that will get invoked 
        ///         // when you connect to the device in listening mode.
        ///     }
        /// }
        /// </code>
        /// </example>
        public void StartCapture(int timeout = -1)
        {
            // The six false flags are passed to the shared capture start. Timeout is in seconds,
            // and -1 means there is no timeout event.
            base.StartCapture(false, false, false, false, false, false, timeout);
        }
    }
}
