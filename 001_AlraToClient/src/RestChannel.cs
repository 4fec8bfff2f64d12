/*
 * Carries out IRestClient calls as a RealProxy, so a transparent proxy of this class can stand
 * wherever the interface is expected. Invoke unpacks each interface call and hands the MethodInfo
 * and arguments to Send. Send reads the method's WebGet or WebInvoke attribute, binds the
 * parameters into the URI template, writes any remaining argument as the body, and reads the reply
 * into the method's return type. Whatever Send throws goes back through Invoke as the exception of
 * the interface call itself. Nothing is cached between calls: every call builds a fresh
 * HttpWebRequest from the same base address and timeout.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;
using System.Runtime.Serialization.Json;
using System.ServiceModel;
using System.ServiceModel.Web;

namespace AlraTo.Client
{
    /// <summary>
    /// The IRestClient channel used where WCF's web client cannot send JSON bodies (Mono 6.8: its
    /// web client formatter writes every non-GET body with the XML DataContractSerializer into the
    /// JSON writer, "JSON namespace is specified as 'http://schemas.datacontract.org/2004/07/...'
    /// but it must be empty"; it labels bodies application/xml whatever the format, cannot write a
    /// Stream body raw, and reports 400/409 as a bare WebException, not a ProtocolException): each
    /// call is made from its method's WebGet/WebInvoke attribute with HttpWebRequest, the body and
    /// the reply in JSON, a Stream body as raw bytes, and failures thrown as the WCF channel
    /// throws them (404 as EndpointNotFoundException, other HTTP errors as ProtocolException
    /// "(code) reason", an unreachable terminal as EndpointNotFoundException).
    /// </summary>
    internal class RestChannel : RealProxy
    {
        /// <summary>
        /// The address the UriTemplate of every method is bound against.
        /// </summary>
        private readonly Uri _baseUri;
        /// <summary>
        /// In milliseconds, applied both to the whole request (Timeout) and to each read or write
        /// on its streams (ReadWriteTimeout).
        /// </summary>
        private readonly int _timeout;

        /// <summary>
        /// The proxy is made for IRestClient alone, so GetTransparentProxy yields an object
        /// castable to that interface.
        /// </summary>
        public RestChannel(Uri baseUri, int timeout)
            : base(typeof(IRestClient))
        {
            _baseUri = baseUri;
            _timeout = timeout;
        }

        /// <summary>
        /// Every interface call arrives here as a message; the method is always a MethodInfo
        /// because interface members are methods.
        /// </summary>
        public override IMessage Invoke(IMessage msg)
        {
            IMethodCallMessage call = (IMethodCallMessage)msg;
            try
            {
                // The result travels back with no out arguments, which holds because the
                // interface's methods take none.
                return new ReturnMessage(Send((MethodInfo)call.MethodBase, call.Args), null, 0, call.LogicalCallContext, call);
            }
            catch (Exception ex)
            {
                // A ReturnMessage carrying an exception makes the transparent proxy throw that
                // same exception at the caller, so the WCF-style exceptions from Send reach it
                // unwrapped.
                return new ReturnMessage(ex, call);
            }
        }

        private object Send(MethodInfo method, object[] args)
        {
            // A method carries one of the two attributes; WebGet decides GET, otherwise
            // WebInvoke's Method is used.
            WebGetAttribute webGet = (WebGetAttribute)Attribute.GetCustomAttribute(method, typeof(WebGetAttribute));
            WebInvokeAttribute webInvoke = (WebInvokeAttribute)Attribute.GetCustomAttribute(method, typeof(WebInvokeAttribute));
            UriTemplate template = new UriTemplate(webGet != null ? webGet.UriTemplate : webInvoke.UriTemplate);
            // WebInvoke leaves Method null when none is set, and POST is taken then.
            string httpMethod = webGet != null ? "GET" : (webInvoke.Method ?? "POST");

            // Path and query variables are matched to parameter names without regard to case, as
            // UriTemplate does, so "{UUID}" binds a parameter named uuid.
            HashSet<string> variables = new HashSet<string>(template.PathSegmentVariableNames.Concat(template.QueryValueVariableNames), StringComparer.OrdinalIgnoreCase);
            NameValueCollection values = new NameValueCollection(StringComparer.OrdinalIgnoreCase);
            object body = null;
            Type bodyType = null;
            ParameterInfo[] parameters = method.GetParameters();
            for (int i = 0; i < parameters.Length; i++)
            {
                // A parameter named in the template goes into the URI; any other one is taken as
                // the body, with its declared type kept for the JSON serializer.
                if (variables.Contains(parameters[i].Name))
                {
                    // Booleans go out lowercase ("true"), since Convert.ToString would write
                    // "True"; other values use the invariant culture, so 1.5 is written "1.5"
                    // whatever the machine's locale.
                    values[parameters[i].Name] = args[i] is bool ? ((bool)args[i] ? "true" : "false") : Convert.ToString(args[i], CultureInfo.InvariantCulture);
                }
                else
                {
                    body = args[i];
                    bodyType = parameters[i].ParameterType;
                }
            }

            // BindByName fills each variable from values and escapes it; a null argument reaches
            // it as an empty string through Convert.ToString.
            Uri uri = template.BindByName(_baseUri, values);
            HttpWebRequest request = (HttpWebRequest)WebRequest.Create(uri);
            request.Method = httpMethod;
            request.Timeout = _timeout;
            request.ReadWriteTimeout = _timeout;
            // A null proxy sends the request straight to the terminal, bypassing the machine's
            // configured proxy.
            request.Proxy = null;

            try
            {
                // The body is buffered first so its exact length is known and the request goes out
                // with a Content-Length, not chunked.
                if (body != null)
                {
                    byte[] bytes;
                    using (MemoryStream ms = new MemoryStream())
                    {
                        // A Stream argument is copied from its current position to its end and
                        // sent as raw bytes, untouched by the serializer.
                        if (body is Stream)
                        {
                            ((Stream)body).CopyTo(ms);
                            request.ContentType = "application/octet-stream";
                        }
                        else
                        {
                            // Serializing with the declared parameter type, not the runtime type,
                            // keeps the JSON shape the interface declares.
                            new DataContractJsonSerializer(bodyType).WriteObject(ms, body);
                            request.ContentType = "application/json";
                        }
                        bytes = ms.ToArray();
                    }
                    request.ContentLength = bytes.Length;
                    using (Stream stream = request.GetRequestStream())
                    {
                        stream.Write(bytes, 0, bytes.Length);
                    }
                }
                else if (httpMethod != "GET")
                {
                    request.ContentLength = 0;
                }

                using (HttpWebResponse response = (HttpWebResponse)request.GetResponse())
                using (MemoryStream content = new MemoryStream())
                {
                    response.GetResponseStream().CopyTo(content);
                    // A void method, or an empty reply, gives null; for a value type the default
                    // is returned instead, e.g. 0 for int or false for bool, so the proxy can
                    // unbox it.
                    if (method.ReturnType == typeof(void) || content.Length == 0)
                        return method.ReturnType.IsValueType && method.ReturnType != typeof(void) ? Activator.CreateInstance(method.ReturnType) : null;
                    content.Position = 0;
                    // The reply is read whole into memory and then deserialized as the method's
                    // return type.
                    return new DataContractJsonSerializer(method.ReturnType).ReadObject(content);
                }
            }
            catch (WebException ex)
            {
                // HttpWebRequest throws WebException for every non-success status; the response is
                // present when the server answered at all.
                HttpWebResponse response = ex.Response as HttpWebResponse;
                if (response != null && response.StatusCode == HttpStatusCode.NotFound)
                    throw new EndpointNotFoundException("There was no endpoint listening at " + uri + " that could accept the message.", ex);
                // Any other answered status becomes a ProtocolException, e.g. a 409 with reason
                // Conflict reads "(409) Conflict.".
                if (response != null)
                    throw new ProtocolException(string.Format("The remote server returned an unexpected response: ({0}) {1}.", (int)response.StatusCode, response.StatusDescription), ex);
                // No response and a timeout status: the wait of _timeout ran out.
                if (ex.Status == WebExceptionStatus.Timeout)
                    throw new TimeoutException("The request to " + uri + " timed out.", ex);
                // Every other failure without a response (refused, name not resolved, connection
                // reset) is reported as no endpoint listening.
                throw new EndpointNotFoundException("There was no endpoint listening at " + uri + " that could accept the message.", ex);
            }
        }
    }
}
