using System;
using CModule;
using ToolKit;
using static CModule.tsglobal;
using static tscore.mdlComune;

namespace tscore
{
    /// <summary>
    /// The online account this PC's licence belongs to, cached in acu.tsd (frmAttiva empties it at
    /// every activation, a revoked licence empties it too).
    /// </summary>
    public class TS_Account
    {
        /// <summary>Company code.</summary>
        public string cod = "";
        public int id_online;
        public string email = "";

        /// <summary>Reads the account cached in acu.tsd; an empty or unreadable file leaves no account.</summary>
        public void LoadOffline()
        {
            TS_Account stored = common.FromJson<TS_Account>(APP.fromAES(common.FileRead(Folder.App + "acu.tsd")));

            cod = stored?.cod ?? "";
            id_online = stored?.id_online ?? 0;
            email = stored?.email ?? "";
        }

        public void Save()
        {
            common.FileWrite(Folder.App + "acu.tsd", APP.toAES(common.ToJson(this)), false, false);
        }

        /// <summary>
        /// Asks the services for the account of this e-mail and keeps what comes back (a valid e-mail,
        /// a company code, an id); False when there is no usable answer.
        /// </summary>
        public bool ASync()
        {
            mdlCloud.json_activator_request request = new mdlCloud.json_activator_request("get_account")
            {
                ts_account = id_online.ToString(),
                ts_product = APP.cod,
                ts_token = common.SimpleMD5(APP.fromAES(common.FileRead(Folder.App + "tok.tsd"))),
                email = email
            };

            SecureReq req = new SecureReq(mdlCloud.ts_WebServices, APP.ProxyConf?.Proxy);
            req.Receive(common.ToJson(request), false);

            TS_Account online = req.content.StartsWith("{") ? common.FromJson<TS_Account>(req.content) : null;
            if (online == null || !common.EmailAddressCheck(online.email, false))
            {
                return false;
            }

            email = online.email;
            if (!string.IsNullOrEmpty(online.cod))
            {
                cod = online.cod;
            }
            if (online.id_online > 0)
            {
                id_online = online.id_online;
            }

            Save();
            return true;
        }
    }
}
