// Namespaces that files of CoreFoundation import but whose types are not part of this program
// (the phone-vendor device layer); declared empty so the imports resolve.
namespace quameVik.Device.iOS { }
