namespace WebClientCtrl
{
using System.Runtime.InteropServices;

[TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
public delegate void _DWebClientEvents_ResizeEventHandler();
}
