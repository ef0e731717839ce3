// Stands in for SHDocVw, the interop library of the web browser control: the command enums the
// program passes to ExecWB.
namespace SHDocVw
{
    public enum OLECMDID
    {
        OLECMDID_PRINT = 6
    }

    public enum OLECMDEXECOPT
    {
        OLECMDEXECOPT_PROMPTUSER = 1
    }
}
