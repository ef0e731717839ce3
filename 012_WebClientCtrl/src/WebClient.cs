namespace WebClientCtrl
{
using System.Runtime.InteropServices;

// The coclass interface: it takes the IID of _DWebClient, and "new WebClient()" builds WebClientClass.
[ComImport, CoClass(typeof(WebClientClass)), Guid("767DF3A1-7801-11CF-A8A0-444553540000"), TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FHidden)]
public interface WebClient : _DWebClient, _DWebClientEvents_Event
{
}

// The event interface that WebClientClass and _DWebClientEvents_EventProvider implement.
[ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
public interface _DWebClientEvents_Event
{
}
}
