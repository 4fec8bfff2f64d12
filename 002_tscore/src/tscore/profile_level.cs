namespace tscore
{
    /// <summary>
    /// Operator profile levels (ts_profiles.pro_plevel): 2 operator, 3 office head, 4 and 5
    /// general manager, 6 administrator.
    /// </summary>
    public enum profile_level
    {
        User = 1,
        Operator_2 = 2,
        Privilegiato = 3,
        SuperAdmin = 4,
        AMMINISTRATORE = 6
    }
}
