/*
 * Plain data holders with no behaviour: User bundles one person's subject record, user info, face
 * and card lists and two image paths, while Card, UserCard and UserAuthPeriod each carry a single
 * card or authorisation-period row.
 */
using System;
using System.Collections.Generic;

namespace AlraTo.Client.Entities
{
    /// <summary>
    /// A whole user as sent in one call: subject, user info, faces and cards.
    /// </summary>
    public class User
    {
        public String UserUID { get; set; }
        public Subject Subject { get; set; }
        public UserInfo UserInfo { get; set; }
        public List<Face> Faces { get; set; }
        public List<Card> Cards { get; set; }
        public String LeftImagePath { get; set; }
        public String RightImagePath { get; set; }
    }

    /// <summary>
    /// Card names its owner through UserUID, while UserCard has no owner field and keeps the card
    /// value in Card rather than SerialNo.
    /// </summary>
    public class Card
    {
        public int SubID { get; set; }
        public String UserUID { get; set; }
        public String SerialNo { get; set; }
        public String Remark { get; set; }
    }

    public class UserCard
    {
        public int SubID { get; set; }
        public String Card { get; set; }
        public String Remark { get; set; }
    }

    public class UserAuthPeriod
    {
        public String UserUUID { get; set; }
        public String StartDateTime { get; set; }
        public String EndDateTime { get; set; }
        public int Used { get; set; }
    }
}
