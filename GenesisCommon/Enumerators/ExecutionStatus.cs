/*
 * Command states; its single member, Idle, is the value every CommandBase starts with.
 */
namespace Genesis.Common.Enumerators
{
    public enum ExecutionStatus
    {
        Idle
    }
}
