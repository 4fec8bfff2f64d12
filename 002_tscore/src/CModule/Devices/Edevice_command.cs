/*
 * Declares three device commands, for setting, getting and deleting users.
 */
namespace CModule.Devices
{
    public enum Edevice_command { SetUsers, GetUsers, DelUsers }

}
