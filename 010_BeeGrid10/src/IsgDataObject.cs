using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace BeeGrid10 {
}
