/*
 * Event payload that adds a message string to the members of ClientInfo.
 */
using AlraTo.Client.Entities;
using System;

namespace AlraTo.Client.Events
{
    public class CALTANORExceptionEventArgs : ClientInfo
    {
        public String Message { get; set; }
    }
}
