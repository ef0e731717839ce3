using System; 
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace BeeGrid10 {
}
