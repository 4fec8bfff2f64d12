namespace tscore
{
    /// <summary>
    /// A user or a department as the pages select it. For a user id is the ts_users key and num
    /// the user number; for a department both are its idDept.
    /// </summary>
    public interface IUserDept
    {
        int id { get; set; }
        UserDeptType type { get; }
        bool IsMinimal { get; set; }
        string FullName { get; }
        int parent_id { get; }
        int num { get; }
    }
}
