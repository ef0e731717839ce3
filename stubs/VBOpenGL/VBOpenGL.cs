// Stands in for the OpenGL type library (VBOpenGL): declarations only. The 3D viewer part imports
// the namespace, and the program declares (and never uses) variables of type VBOpenGL.VBOpenGL.
namespace VBOpenGL
{
    public class VBOpenGL
    {
    }
}
