namespace tscore.Extensions
{
    // Named by the `using tscore.Extensions;` lines of IA_device.cs, TS_Area.cs and TSRecord.cs;
    // nothing in it is used yet.
}
