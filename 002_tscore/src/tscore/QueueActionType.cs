namespace tscore
{
    public enum QueueActionType
    {
        Undefind,
        InsertUser, UpdateUser, DeleteUser
    }
}
