using System;

namespace AlraTo.Client
{
    /// <summary>
    /// The client does not hold the terminal's lock (not connected, lock lost or refused).
    /// </summary>
    public class LockStateException : Exception
    {
        public LockStateException(string ipAddress)
            : this(ipAddress, "The device " + ipAddress + " is not locked by this client.")
        {
        }

        public LockStateException(string ipAddress, string message)
            : base(message)
        {
            IPAddress = ipAddress;
        }

        public string IPAddress { get; private set; }
    }

    /// <summary>
    /// Capture or card reading asked while the camera is not in Slave mode.
    /// </summary>
    public class InvalidCaptureModeException : Exception
    {
        public InvalidCaptureModeException(string cameraMode)
            : base("Invalid camera mode: " + cameraMode + ". The camera must be in Slave mode.")
        {
            CameraMode = cameraMode;
        }

        public string CameraMode { get; private set; }
    }

    public class DeviceNotFoundException : Exception
    {
        public DeviceNotFoundException(string ipAddress)
            : base("Device " + ipAddress + " not found.")
        {
        }
    }

    public class InvalidHostException : Exception
    {
        public InvalidHostException(string ipAddress)
            : base("Invalid host: " + ipAddress)
        {
        }
    }

    public class InvalidSerialNumberException : Exception
    {
        public InvalidSerialNumberException(string expected, string actual)
            : base("Invalid serial number: expected " + expected + ", device has " + actual + ".")
        {
        }
    }
}
