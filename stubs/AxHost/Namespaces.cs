// Stands in for System.Windows.Forms.AxHost in each wrapper namespace that names AxHost unqualified,
// so the wrapper files stay as they are (a type in the enclosing namespace wins over a using directive).
namespace AxBeeGrid10 { public class AxHost : ActiveXStandIn.AxHost { public AxHost(string clsid) : base(clsid) { } } }
namespace AxBeeGridOLEDB10 { public class AxHost : ActiveXStandIn.AxHost { public AxHost(string clsid) : base(clsid) { } } }
namespace AxComCtl2 { public class AxHost : ActiveXStandIn.AxHost { public AxHost(string clsid) : base(clsid) { } } }
namespace AxComctlLib { public class AxHost : ActiveXStandIn.AxHost { public AxHost(string clsid) : base(clsid) { } } }
namespace AxThreeD { public class AxHost : ActiveXStandIn.AxHost { public AxHost(string clsid) : base(clsid) { } } }
namespace AxWebClientCtrl { public class AxHost : ActiveXStandIn.AxHost { public AxHost(string clsid) : base(clsid) { } } }
namespace AxMSFlexGridLib { public class AxHost : ActiveXStandIn.AxHost { public AxHost(string clsid) : base(clsid) { } } }
namespace AxMSComDlg { public class AxHost : ActiveXStandIn.AxHost { public AxHost(string clsid) : base(clsid) { } } }
namespace AxRichTextLib { public class AxHost : ActiveXStandIn.AxHost { public AxHost(string clsid) : base(clsid) { } } }
namespace AxSHDocVw { public class AxHost : ActiveXStandIn.AxHost { public AxHost(string clsid) : base(clsid) { } } }
