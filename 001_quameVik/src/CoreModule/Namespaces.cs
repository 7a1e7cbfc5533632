// Namespaces that files of this folder import but whose types they do not use.
namespace quameVik.FixDrawColor { }
namespace MiniDev.UITool { }
namespace QingXi { }
namespace quameVik.CoreModule.DictNet { }
namespace quameVik.Android.PhoneReporter { }
namespace quameVik.Device.Android { }
namespace TransToolLib.Mode { }
namespace Android { }
