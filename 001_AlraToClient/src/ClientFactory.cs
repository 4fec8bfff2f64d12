/*
 * Maps a ClientType to a new client object: the native and C-wrapper types each get their own
 * class, and any other value yields null.
 */
namespace AlraTo.Client
{
    public class ClientFactory
    {
        public IClient Client(ClientType type)
        {
            if (type == ClientType.UMX_Native)
                return new UMXClient();

            if ( type == ClientType.UMX_C_Wrapper)
                return new UMXClient_C();

            return null;
        }
    }
}
