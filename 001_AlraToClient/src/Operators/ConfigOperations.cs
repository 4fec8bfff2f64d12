/*
 * Wraps one lock's remote status, relay, typed configuration and firmware-upload calls behind
 * plain methods. Each public method follows the same pattern: call CheckConnection, forward the
 * request to _emaLockingConnection.Client with that connection's LockUID, then translate failures.
 * A ProtocolException mentioning 417 (relay), or an EndpointNotFoundException whose inner message
 * mentions 404, becomes an ArgumentException with a readable message. Every other exception goes
 * to the connection's HandleException. If that handler returns instead of throwing, getters fall
 * back to a sentinel (-1, "", false or null) and setters just return.
 */
using System;
using System.IO;
using System.ServiceModel;
using System.ServiceModel.Channels;
using System.Text;
using AlraTo.Client.Entities;
using AlraTo.Client.Logging;
using AlraTo.Client.Packets;
using AlraTo.Client.Properties;

namespace AlraTo.Client.Operators
{
    /// <summary>
    /// Keeps no state of its own: the connection passed in is stored in the inherited
    /// _emaLockingConnection field. Every call therefore uses that connection's client and LockUID,
    /// shared with any other operations object built from the same connection.
    /// </summary>
    internal class ConfigOperations : OperationsBase
    {
        public ConfigOperations(UMXLockingConnection emaLockingConnection)
        {
            _emaLockingConnection = emaLockingConnection;
        }

        /// <summary>
        /// Returns the service's curDoorStatus code as is. The -1 at the end is reached only when
        /// the call fails and HandleException returns without throwing.
        /// </summary>
        public int CurDoorStatus()
        {
            try
            {
                CheckConnection();

                CurDoorStatusResponseData response = _emaLockingConnection.Client.CurDoorStatus(_emaLockingConnection.LockUID);

                return response.curDoorStatus;
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
            return -1;
        }

        /// <summary>
        /// Copies DoorSensor, Relay, RTE and Tamper from the response packet into a new DoorStatus
        /// entity, so the packet itself is not handed out. Null means the call failed and
        /// HandleException returned.
        /// </summary>
        public DoorStatus GetDoorStatus()
        {
            try
            {
                CheckConnection();

                DoorStatusResponseData response = _emaLockingConnection.Client.GetDoorStatus(_emaLockingConnection.LockUID);

                return new DoorStatus
                    {
                        DoorSensor = response.DoorSensor,
                        Relay = response.Relay,
                        RTE = response.RTE,
                        Tamper = response.Tamper
                    };
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
            return null;
        }

        /// <summary>
        /// Passes forced and duration to the service unchanged; duration is not range-checked here.
        /// </summary>
        public void Relay(bool forced, int duration)
        {
            try
            {
                CheckConnection();

                _emaLockingConnection.Client.Relay(_emaLockingConnection.LockUID, forced, duration);
            }
            catch (ProtocolException ex)
            {
                // The 417 test is a plain substring match on the message text, so any protocol
                // message containing 417 is reported as a disabled relay. This catch has to stay
                // above catch (Exception), because C# rejects a specific catch placed after a more
                // general one. Other protocol errors go to HandleException.
                if (ex.Message.Contains("417"))
                {
                    // An exception thrown inside a catch block is not handled by the sibling catch
                    // (Exception) below, so this ArgumentException always reaches the caller.
                    throw new ArgumentException("Relay is disabled.");
                }

                _emaLockingConnection.HandleException(ex);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// Reads one named setting by asking GetConfig for the "string" type and taking valString.
        /// The int, float and bool getters below repeat this with their own type tag and result
        /// field.
        /// </summary>
        public string GetConfigString(string title)
        {
            // The "" start value is what the caller receives when the call fails and
            // HandleException returns.
            string value = "";
            try
            {
                CheckConnection();

                // The third argument tells the service which typed field of ConfigData to fill;
                // only that field is read back.
                ConfigData response = _emaLockingConnection.Client.GetConfig(_emaLockingConnection.LockUID, title, "string");

                value = response.valString;
            }
            catch (EndpointNotFoundException ex)
            {
                // A 404 in the inner exception's message is taken to mean no setting has this
                // title, and it surfaces as an ArgumentException naming the title. Any other
                // endpoint failure goes to HandleException.
                if (ex.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException("Config string value with title \"" + title + "\" does not exist");
                }

                _emaLockingConnection.HandleException(ex);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }

            return value;
        }

        public int GetConfigInt(string title)
        {
            // Fallback -1: a stored -1 and a failed read return the same value, so callers cannot
            // tell them apart by the result alone.
            int value = -1;
            try
            {
                CheckConnection();

                ConfigData response = _emaLockingConnection.Client.GetConfig(_emaLockingConnection.LockUID, title, "int");

                value = response.valInt;

            }
            catch (EndpointNotFoundException ex)
            {
                if (ex.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException("Config int value with title \"" + title + "\" does not exist");
                }

                _emaLockingConnection.HandleException(ex);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }

            return value;
        }

        public float GetConfigFloat(string title)
        {
            // Same -1 fallback as GetConfigInt, stored as the float -1.0.
            float value = -1;
            try
            {
                CheckConnection();

                ConfigData response = _emaLockingConnection.Client.GetConfig(_emaLockingConnection.LockUID, title, "float");

                value = response.valFloat;

            }
            catch (EndpointNotFoundException ex)
            {
                if (ex.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException("Config float value with title \"" + title + "\" does not exist");
                }

                _emaLockingConnection.HandleException(ex);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }

            return value;
        }

        public bool GetConfigBool(string title)
        {
            // The fallback is false, identical to a stored false.
            bool value = false;
            try
            {
                CheckConnection();

                ConfigData response = _emaLockingConnection.Client.GetConfig(_emaLockingConnection.LockUID, title, "bool");

                value = response.valBool;
            }
            catch (EndpointNotFoundException ex)
            {
                if (ex.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException("Config bool value with title \"" + title + "\" does not exist");
                }

                _emaLockingConnection.HandleException(ex);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }

            return value;
        }

        /// <summary>
        /// The payload sent is a fresh ConfigData with only valString set; its other fields keep
        /// their defaults, and the "string" tag tells the service which one to store.
        /// </summary>
        public void SetConfigString(string title, string value)
        {
            try
            {
                CheckConnection();

                ConfigData response = new ConfigData();
                response.valString = value;

                _emaLockingConnection.Client.SetConfig(_emaLockingConnection.LockUID, title, "string", response);
            }
            catch (EndpointNotFoundException ex)
            {
                if (ex.InnerException.Message.Contains("404"))
                {
                    // For setters a 404 is reported as the value not being set, with both title
                    // and value quoted in the message.
                    throw new ArgumentException("Config string value with title: \"" + title + "\", value: \"" + value + "\" is not set");
                }

                _emaLockingConnection.HandleException(ex);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        public void SetConfigInt(string title, int value)
        {
            try
            {
                CheckConnection();

                ConfigData response = new ConfigData();
                // Only valInt is filled; the "int" tag passed to SetConfig selects it.
                response.valInt = value;

                _emaLockingConnection.Client.SetConfig(_emaLockingConnection.LockUID, title, "int", response);
            }
            catch (EndpointNotFoundException ex)
            {
                if (ex.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException("Config int value with title: \"" + title + "\", value: \"" + value + "\" is not set");
                }

                _emaLockingConnection.HandleException(ex);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        public void SetConfigFloat(string title, float value)
        {
            try
            {
                CheckConnection();

                ConfigData response = new ConfigData();
                response.valFloat = value;

                _emaLockingConnection.Client.SetConfig(_emaLockingConnection.LockUID, title, "float", response);
            }
            catch (EndpointNotFoundException ex)
            {
                if (ex.InnerException.Message.Contains("404"))
                {
                    // String concatenation formats the float with the current culture, so 1.5 can
                    // appear in the message as "1,5" on some systems.
                    throw new ArgumentException("Config float value with title: \"" + title + "\", value: \"" + value + "\" is not set");
                }

                _emaLockingConnection.HandleException(ex);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        public void SetConfigBool(string title, bool value)
        {
            try
            {
                CheckConnection();

                ConfigData response = new ConfigData();
                response.valBool = value;

                _emaLockingConnection.Client.SetConfig(_emaLockingConnection.LockUID, title, "bool", response);
            }
            catch (EndpointNotFoundException ex)
            {
                if (ex.InnerException.Message.Contains("404"))
                {
                    // Concatenating a bool writes it as "True" or "False".
                    throw new ArgumentException("Config bool value with title: \"" + title + "\", value: \"" + value + "\" is not set");
                }

                _emaLockingConnection.HandleException(ex);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }
        /// <summary>
        /// forceUpdate selects StartForceUpdateFW instead of StartUpdateFW. Both take only the
        /// LockUID, and a 404 from either is reported as the same failed-upload ArgumentException.
        /// </summary>
        public void UploadFW(bool forceUpdate)
        {
            try
            {
                CheckConnection();

                if (!forceUpdate)
                {
                    _emaLockingConnection.Client.StartUpdateFW(_emaLockingConnection.LockUID);
                }
                else
                {
                    _emaLockingConnection.Client.StartForceUpdateFW(_emaLockingConnection.LockUID);
                }
            }
            catch (EndpointNotFoundException ex)
            {
                if (ex.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException("Fail to upload firmware.");
                }

                _emaLockingConnection.HandleException(ex);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// The caller supplies size; it is not derived here from the encoded length. For example,
        /// "é" is one character but two UTF-8 bytes, so size and the stream length differ unless
        /// the caller accounts for this.
        /// </summary>
        public void SendDataForUpdateFW(string data, string size)
        {
            try
            {
                CheckConnection();

                // The text is sent as its UTF-8 bytes wrapped in an in-memory stream, which the
                // service client reads as the request body.
                byte[] byteArray = Encoding.UTF8.GetBytes(data);
                MemoryStream stream = new MemoryStream(byteArray);

                _emaLockingConnection.Client.SendDataForUpdateFW(_emaLockingConnection.LockUID, size, stream);
            }
            catch (EndpointNotFoundException ex)
            {
                if (ex.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException("Fail to send data for update fw.");
                }

                _emaLockingConnection.HandleException(ex);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// Encodes data the same way as SendDataForUpdateFW and also passes totalSize. Of the
        /// normal-update senders, only this one returns a result: the service's FileData, or null
        /// when the call fails and HandleException returns.
        /// </summary>
        public FileData SendLastDataForUpdateFW(string data, string size, string totalSize)
        {
            try
            {
                CheckConnection();

                byte[] byteArray = Encoding.UTF8.GetBytes(data);
                MemoryStream stream = new MemoryStream(byteArray);

                return _emaLockingConnection.Client.SendLastDataForUpdateFW(_emaLockingConnection.LockUID, size, totalSize, stream);
            }
            catch (EndpointNotFoundException ex)
            {
                if (ex.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException("Fail to send last data for update fw.");
                }

                _emaLockingConnection.HandleException(ex);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }

            return null;
        }

        /// <summary>
        /// Force-update counterpart of SendDataForUpdateFW; the only difference is the service
        /// method called and the wording of the 404 message.
        /// </summary>
        public void SendDataForForceUpdateFW(string data, string size)
        {
            try
            {
                CheckConnection();

                byte[] byteArray = Encoding.UTF8.GetBytes(data);
                MemoryStream stream = new MemoryStream(byteArray);

                _emaLockingConnection.Client.SendDataForForceUpdateFW(_emaLockingConnection.LockUID, size, stream);
            }
            catch (EndpointNotFoundException ex)
            {
                if (ex.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException("Fail to send data for force update fw.");
                }

                _emaLockingConnection.HandleException(ex);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// Force-update counterpart of SendLastDataForUpdateFW, with the same null fallback.
        /// </summary>
        public FileData SendLastDataForForceUpdateFW(string data, string size, string totalSize)
        {
            try
            {
                CheckConnection();

                byte[] byteArray = Encoding.UTF8.GetBytes(data);
                MemoryStream stream = new MemoryStream(byteArray);

                return _emaLockingConnection.Client.SendLastDataForForceUpdateFW(_emaLockingConnection.LockUID, size, totalSize, stream);
            }
            catch (EndpointNotFoundException ex)
            {
                if (ex.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException("Fail to send last data for force update fw.");
                }

                _emaLockingConnection.HandleException(ex);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }

            return null;
        }

        #region Private Member Methods
        /// <summary>
        /// Copies the title and all four typed fields from a ConfigData packet into a Config
        /// entity, whichever of them the setting actually uses.
        /// </summary>
        private Config ConvertConfigData(ConfigData configData)
        {
            return new Config
                {
                    title = configData.title,
                    valString = configData.valString,
                    valInt = configData.valInt,
                    valFloat = configData.valFloat,
                    valBool = configData.valBool
                };
        }
        #endregion
    }
}
