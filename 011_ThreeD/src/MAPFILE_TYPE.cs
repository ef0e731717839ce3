namespace ThreeD
{
    using System.Runtime.InteropServices;

}
