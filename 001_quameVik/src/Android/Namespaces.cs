// Namespaces that files of this folder import but whose types they do not use.
namespace quameVik.Android.Business { }
namespace quameVik.Android.SOS { }
namespace quameVik.Android.ADB.Command { }
namespace quameVik.Android.Packages { }
namespace quameVik.Android.ARDevice { }
namespace quameVik.Android.ARGlass { }
namespace quameVik.Android.AccessibilityFunction { }
namespace quameVik.Shared { }
namespace quameVik.DeviceManagement { }
