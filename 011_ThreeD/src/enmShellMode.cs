using System;
using System.Runtime.InteropServices;
namespace ThreeD
{
}
