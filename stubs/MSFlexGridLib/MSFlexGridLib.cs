// Stands in for MSFlexGridLib, the interop library of the MSFlexGrid ActiveX control: the control's
// interface (named by the program in a TypeOf test) and its event interface.
namespace MSFlexGridLib
{
    public interface MSFlexGrid
    {
        void Clear();
    }

    /// <summary>The events the grid raises into its wrapper.</summary>
    public interface DMSFlexGridEvents
    {
        void MouseDown(short button, short shift, float x, float y);
    }
}
