/*
 * Declares queue actions; the lower-case aliases reuse the Insert, Update and Delete values.
 */
namespace tscore
{
    public enum QueueActionType
    {
        Undefind,
        InsertUser, UpdateUser, DeleteUser,
        add_update_user = InsertUser, FullBackup = UpdateUser, delete_user = DeleteUser
    }
}
