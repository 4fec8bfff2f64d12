/*
 * Fakes the terminal's REST interface in-process. A RealProxy typed as IRestClient routes each
 * interface call to Invoke, which records the method name and arguments and answers from a handler
 * a test put in On. Connection opens a real UMXLockingConnection and then swaps this fake into its
 * private channel factory by reflection, so the connection's own code runs against these handlers.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;
using AlraTo.Client;

namespace AlraTo.Client.Tests
{
    /// <summary>
    /// An IRestClient answering from the handlers a test sets, by method name; every call is
    /// recorded. Put behind a UMXLockingConnection in place of the WCF channel.
    /// </summary>
    class FakeTerminal : RealProxy
    {
        /// <summary>
        /// Handlers are keyed only by method name, so every overload of one name shares a handler
        /// and receives that call's raw argument array.
        /// </summary>
        public readonly Dictionary<string, Func<object[], object>> On = new Dictionary<string, Func<object[], object>>();
        public readonly List<KeyValuePair<string, object[]>> Calls = new List<KeyValuePair<string, object[]>>();

        public FakeTerminal() : base(typeof(IRestClient)) { }

        public override IMessage Invoke(IMessage msg)
        {
            var call = (IMethodCallMessage)msg;
            var method = (MethodInfo)call.MethodBase;
            // Calls is locked here and in Last, so a test can read it while calls are still
            // arriving.
            lock (Calls) Calls.Add(new KeyValuePair<string, object[]>(method.Name, call.Args));
            try
            {
                Func<object[], object> handler;
                // With no handler, value-type returns get their default (0, false) and reference
                // or void returns get null.
                object result = On.TryGetValue(method.Name, out handler) ? handler(call.Args)
                    : method.ReturnType.IsValueType && method.ReturnType != typeof(void) ? Activator.CreateInstance(method.ReturnType) : null;
                return new ReturnMessage(result, null, 0, call.LogicalCallContext, call);
            }
            catch (Exception ex)
            {
                // A handler's exception goes back inside the message, so the proxy throws it at
                // the caller as if the interface had failed.
                return new ReturnMessage(ex, call);
            }
        }

        public object[] Last(string name)
        {
            // With no call of that name, FindLast gives a default pair, so this returns null.
            lock (Calls) return Calls.FindLast(c => c.Key == name).Value;
        }

        /// <summary>
        /// A connection to "127.0.0.1" whose REST client is this fake.
        /// </summary>
        internal UMXLockingConnection Connection()
        {
            var connection = new UMXLockingConnection("127.0.0.1");
            connection.Open(1000);
            var factory = typeof(UMXLockingConnection).GetField("_emaChannelFactory", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(connection);
            // Both private field names are looked up by reflection; if either is renamed, GetField
            // returns null and this line throws.
            factory.GetType().GetField("_umxClient", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(factory, GetTransparentProxy());
            return connection;
        }
    }
}
