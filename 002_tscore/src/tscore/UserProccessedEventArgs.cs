using System;

namespace tscore
{
    /// <summary>Progress of a report run over its users.</summary>
    public class UserProccessedEventArgs : EventArgs
    {
        public int UsersCount;
        public int UsersProccessed;

        public UserProccessedEventArgs(int UsersCount, int UsersProccessed)
        {
            this.UsersCount = UsersCount;
            this.UsersProccessed = UsersProccessed;
        }
    }
}
