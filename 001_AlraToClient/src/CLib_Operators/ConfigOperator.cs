/*
 * Wraps the native preview library's calls for one lock: camera settings, door and relay state,
 * firmware upload, typed key/value device settings, and automatic door monitoring. Every public
 * method except ReceivedDoorData and SetServerPush first calls CheckLockState, then passes
 * PrevHandle, IPAddress and LockUID to a UMXPrevLib function, and finally hands the returned code
 * to the connection's HandleException. The typed getters and setters all go through the private
 * GetConfig and SetConfig. The type tag set on CONFIG_DATA chooses which value field the device
 * reads or fills. Door data pushed from elsewhere enters through ReceivedDoorData and is re-raised
 * as the onDoorStatus event.
 */
using AlraTo.Client.Entities;
using AlraTo.Client.Events;
using System;

namespace AlraTo.Client.CLib_Operators
{
    internal class ConfigOperator : OperatorBase
    {
        /// <summary>
        /// Subscribers get a DoorStatusEventArgs built by ReceivedDoorData; the handler runs on
        /// whatever thread calls ReceivedDoorData.
        /// </summary>
        public delegate void DoorStatusEventHandler(DoorStatusEventArgs doorStatusEventArgs);
        public event DoorStatusEventHandler onDoorStatus;
        public ConfigOperator(UMXCLockingConnection lockingConnection)
        {
            this.Init(lockingConnection);
        }

        /// <summary>
        /// Returns null unless the native call returns 200, provided HandleException returns
        /// normally for that code.
        /// </summary>
        public CameraConfiguration GetCameraConfig()
        {
            this.CheckLockState();

            CameraConfiguration config = null;
            CAMERA_CONFIGURATION data = new CAMERA_CONFIGURATION();
            int ret = UMXPrevLib.umxc_getCameraConfig(this.PrevHandle, this.IPAddress, this.LockUID, ref data);
            this._lockingConnection.HandleException(ret);
            if (ret == 200)
            {
                config = new CameraConfiguration();
                config.SerialNumber = UMXUtil.GetString(data.serialNum);
                config.Mode = UMXUtil.GetString(data.cameraMode);
                config.AudioEnabled = data.audioEnabled;
            }

            return config;
        }

        public void SetCameraConfig(CameraConfiguration config)
        {
            this.CheckLockState();

            CAMERA_CONFIGURATION data = new CAMERA_CONFIGURATION();
            // The fixed byte widths, 17 for the serial number and 6 for the mode, are passed to
            // UMXUtil.GetByte when building the native struct. config must not be null, because
            // its properties are read directly.
            data.serialNum = UMXUtil.GetByte(config.SerialNumber, 17);
            data.cameraMode = UMXUtil.GetByte(config.Mode, 6);
            data.audioEnabled = config.AudioEnabled;

            CAMERA_CONFIGURATION rsData = new CAMERA_CONFIGURATION();
            int ret = UMXPrevLib.umxc_setCameraConfig(this.PrevHandle, this.IPAddress, this.LockUID, data, ref rsData);
            this._lockingConnection.HandleException(ret);
            // A nonzero return code alone is not treated as success here: the reply must set
            // success and carry exactly this status text, or the call throws.
            if (!rsData.success || UMXUtil.GetString(rsData.status) != "Success set mode")
            {
                throw new InvalidOperationException("Can not set mode.");
            }

        }

        /// <summary>
        /// Returns the raw doorStatus integer unchanged; DoorStatus() below returns the sensor,
        /// relay, RTE and tamper fields as an object instead.
        /// </summary>
        public int CurDoorStatus()
        {
            this.CheckLockState();

            CUR_DOOR_STATUS_DATA data = new CUR_DOOR_STATUS_DATA();
            int status = UMXPrevLib.umxc_curDoorStatus(this.PrevHandle, this.IPAddress, this.LockUID, ref data);
            this._lockingConnection.HandleException(status);
            return data.doorStatus;
        }

        public DoorStatus DoorStatus()
        {
            this.CheckLockState();

            DOOR_STATUS_DATA data = new DOOR_STATUS_DATA();
            int status = UMXPrevLib.umxc_getDoorStatus(this.PrevHandle, this.IPAddress, this.LockUID, ref data);
            this._lockingConnection.HandleException(status);
            DoorStatus doorStatus = new DoorStatus();
            doorStatus.DoorSensor = data.doorstatus;
            doorStatus.Relay = data.relay;
            doorStatus.RTE = data.rte;
            doorStatus.Tamper = data.tamper;
            return doorStatus;
        }

        /// <summary>
        /// force and duration go straight to the native call; with the defaults the relay call gets
        /// false and 0.
        /// </summary>
        public void Relay(bool force = false, int duration = 0)
        {
            this.CheckLockState();

            int status = UMXPrevLib.umxc_setRelay(this.PrevHandle, this.IPAddress, this.LockUID, force, duration);
            this._lockingConnection.HandleException(status);
        }

        public void UploadFW(bool force, string path)
        {
            this.CheckLockState();

            FIRMWARE_UPLOAD_DATA data = new FIRMWARE_UPLOAD_DATA();
            data.fwFilePath = path;
            int status = UMXPrevLib.umxc_uploadFW(this.PrevHandle, this.IPAddress, this.LockUID, force, data);
            this._lockingConnection.HandleException(status);
        }

        /// <summary>
        /// The "string" tag makes the device fill inString; the Int, Float and Bool variants below
        /// differ only in the tag and in the output field they read.
        /// </summary>
        public string GetConfigString(string title)
        {
            this.CheckLockState();

            CONFIG_DATA data = new CONFIG_DATA();
            data.inTitle = title;
            data.inType = "string";
            CONFIG_DATA outData = GetConfig(data);
            return outData.inString;
        }        

        public int GetConfigInt(string title)
        {
            this.CheckLockState();

            CONFIG_DATA data = new CONFIG_DATA();
            data.inTitle = title;
            data.inType = "int";
            CONFIG_DATA outData = GetConfig(data);
            return outData.inInt;
        }

        public float GetConfigFloat(string title)
        {
            this.CheckLockState();

            CONFIG_DATA data = new CONFIG_DATA();
            data.inTitle = title;
            data.inType = "float";
            CONFIG_DATA outData = GetConfig(data);
            return outData.inFloat;
        }

        public bool GetConfigBool(string title)
        {
            this.CheckLockState();

            CONFIG_DATA data = new CONFIG_DATA();
            data.inTitle = title;
            data.inType = "bool";
            CONFIG_DATA outData = GetConfig(data);
            return outData.inBool;
        }

        /// <summary>
        /// The value is placed in the field that matches the "string" tag; the other typed setters
        /// follow the same pattern.
        /// </summary>
        public void SetConfigString(string title, string value)
        {
            this.CheckLockState();

            CONFIG_DATA data = new CONFIG_DATA();
            data.inTitle = title;
            data.inType = "string";
            data.inString = value;
            SetConfig(data);
        }

        public void SetConfigInt(string title, int value)
        {
            this.CheckLockState();

            CONFIG_DATA data = new CONFIG_DATA();
            data.inTitle = title;
            data.inType = "int";
            data.inInt = value;
            SetConfig(data);
        }

        public void SetConfigFloat(string title, float value)
        {
            this.CheckLockState();

            CONFIG_DATA data = new CONFIG_DATA();
            data.inTitle = title;
            data.inType = "float";
            data.inFloat = value;
            SetConfig(data);
        }

        public void SetConfigBool(string title, bool value)
        {
            this.CheckLockState();

            CONFIG_DATA data = new CONFIG_DATA();
            data.inTitle = title;
            data.inType = "bool";
            data.inBool = value;
            SetConfig(data);
        }

        /// <summary>
        /// The call passes only the handle, with no IP or lock ID, and skips HandleException. A
        /// return of 1 gives true, and any other value gives false without an exception.
        /// </summary>
        public bool StartDoorMonitor(bool doorMonitor, int interval)
        {
            this.CheckLockState();

            int result = UMXPrevLib.umxc_autoDoorStatusMonitor(this.PrevHandle, doorMonitor, interval);
            if (result == 1)
                return true;
            else
                return false;
        }

        public void ReceivedDoorData(DOOR_STATUS_DATA ds)
        {
            // With no subscribers, the incoming data is dropped before any event object is built.
            if (this.onDoorStatus == null)
                return;

            DoorStatusEventArgs args = new DoorStatusEventArgs();
            args.DoorStatus.Tamper = ds.tamper;
            args.DoorStatus.Relay = ds.relay;
            args.DoorStatus.RTE = ds.rte;
            args.DoorStatus.DoorSensor = ds.doorstatus;
            this.onDoorStatus(args);
        }

        /// <summary>
        /// The returned struct is a fresh one filled by the native call; the input data carries
        /// only the title and type tag.
        /// </summary>
        private CONFIG_DATA GetConfig(CONFIG_DATA data)
        {
            this.CheckLockState();

            CONFIG_DATA outData = new CONFIG_DATA();
            int ret = UMXPrevLib.umxc_getConfig(this.PrevHandle, this.IPAddress, this.LockUID, data, ref outData);
            this._lockingConnection.HandleException(ret);
            return outData;
        }

        private void SetConfig(CONFIG_DATA data)
        {
            this.CheckLockState();

            int ret = UMXPrevLib.umxc_setConfig(this.PrevHandle, this.IPAddress, this.LockUID, data);
            this._lockingConnection.HandleException(ret);
        }

        /// <summary>
        /// Five separate config writes run in order, with auth fixed at 2 and manualMode fixed at
        /// 1. used becomes 1 or 0. If one write throws, the keys written before it stay on the
        /// device.
        /// </summary>
        public void SetServerPush(bool used, string server_ip, int port)
        {
            this.SetConfigInt("launcher.network.server.useserver", used ? 1 : 0);
            this.SetConfigString("launcher.network.server.serverip", server_ip);
            this.SetConfigInt("launcher.network.server.auth", 2);
            this.SetConfigInt("launcher.network.server.manualMode", 1);
            this.SetConfigInt("launcher.network.server.port", port);
        }

    }
}
