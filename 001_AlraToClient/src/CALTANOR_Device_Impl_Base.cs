/*
 * Declares the client kinds and the callback signatures for reporting CALTANOR exceptions, capture
 * results, card reads, errors and timeouts. The timeout handlers take no arguments, and card reads
 * deliver a plain string.
 */
using AlraTo.Client;
using AlraTo.Client.Events;
using System;

namespace AlraTo.Client
{
    public enum ClientType
    {
        UMX_Native,
        UMX_C_Wrapper,
        FMX,
    }

    public delegate void CALTANORExceptionEventHandler(CALTANORExceptionEventArgs exceptionEventArgs);
    public delegate void CaptureCompletedEventHandler(CaptureCompletedEventArgs captureCompletedEventArgs);
    public delegate void CaptureErrorEventHandler(Exception error);
    public delegate void CaptureTimedOutEventHandler();
    public delegate void CardReadCompletedEventHandler(string cardReadCompletedEventArgs);
    public delegate void CardReadErrorEventHandler(Exception error);
    public delegate void CardReadTimedOutEventHandler();
}
