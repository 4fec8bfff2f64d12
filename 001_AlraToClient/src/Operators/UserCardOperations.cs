/*
 * Wraps the connection's user-card calls. Each call first runs CheckConnection, then passes the
 * connection's LockUID and the user id to the client, converting between the UserCard entity and
 * the UserCardData packet. Exceptions inside the try blocks go to HandleException rather than
 * straight to the caller.
 */
using System;
using System.Collections.Generic;
using AlraTo.Client.Packets;
using AlraTo.Client.Entities;


namespace AlraTo.Client.Operators
{
    /// <summary>
    /// Provides operations to read, add and delete the cards of a user on the device.
    /// </summary>
    internal class UserCardOperations : OperationsBase
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="UserCardOperations"/> class with the connection.
        /// </summary>
        /// <param name="emaLockingConnection">The connection.</param>
        public UserCardOperations(UMXLockingConnection emaLockingConnection)
        {
            this._emaLockingConnection = emaLockingConnection;
        }

        /// <summary>
        /// Cards converted before an exception are kept, and the list, possibly empty, is returned
        /// if HandleException does not throw; a null cards list fails in foreach and takes that
        /// same path.
        /// </summary>
        public List<UserCard> GetUserCards(string uuid)
        {
            List<UserCard> cards = new List<UserCard>();
            try
            {
                CheckConnection();
                UserCardDatas data = _emaLockingConnection.Client.GetUserCards(_emaLockingConnection.LockUID, uuid);
                foreach (UserCardData card in data.cards)
                {
                    cards.Add(ConvertUserCardData(card));
                }
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }

            return cards;
        }

        public void AddUserCards(string uuid, List<UserCard> cards)
        {
            // Built before the try block, so a null cards argument throws NullReferenceException
            // straight to the caller.
            UserCardDatas requestData = new UserCardDatas();
            requestData.UserID = uuid;
            requestData.cards = new List<UserCardData>();
            foreach (UserCard card in cards)
            {
                requestData.cards.Add(new UserCardData()
                {
                    SubID = card.SubID,
                    Card = card.Card,
                    Remark = card.Remark
                });
            }

            try
            {
                CheckConnection();
                _emaLockingConnection.Client.AddUserCards(_emaLockingConnection.LockUID, requestData);
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        public void DeleteUserCards(string uuid)
        {
            try
            {
                CheckConnection();
                // Only the user id is sent; no card list or sub id is given.
                _emaLockingConnection.Client.DeleteUserCards(_emaLockingConnection.LockUID, uuid);
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        /// <summary>
        /// Copies SubID, Card and Remark, the same three fields AddUserCards sends.
        /// </summary>
        private UserCard ConvertUserCardData(UserCardData data)
        {
            return new UserCard()
            {
                SubID = data.SubID,
                Card = data.Card,
                Remark = data.Remark
            };
        }
    }
}
