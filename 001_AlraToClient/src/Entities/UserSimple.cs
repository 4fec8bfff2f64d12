/*
 * A user's UUID paired with a display name.
 */
using System;

namespace AlraTo.Client.Entities
{
    public class UserSimple
    {
        public String UserUUID { get; set; }
        public String UserName { get; set; }
    }
}
