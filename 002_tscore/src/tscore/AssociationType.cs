/*
 * Declares five association kinds; the two Excl kinds are 4 and 5.
 */
namespace tscore
{
    public enum AssociationType { User = 1, Department = 2, workcode = 3, ExclUser = 4, ExclDepartment = 5 }
}
