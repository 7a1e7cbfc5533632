using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Resources;

namespace quameVik.Properties
{
	/// <summary>
	/// The library's own resources. ResourceManager reads the embedded resources of this name;
	/// a name that is not embedded is read from a file of that name in the Resources folder beside
	/// the library (any extension: images load as images, other files as bytes). Image properties
	/// fall back to a blank placeholder, so controls always get a drawable image.
	/// </summary>
	internal class Resources
	{
		private static FileResourceManager resourceMan;

		private static CultureInfo resourceCulture;

		private static readonly Dictionary<string, Image> placeholders = new Dictionary<string, Image>();

		internal Resources()
		{
		}

		internal static ResourceManager ResourceManager
		{
			get
			{
				if (resourceMan == null)
				{
					resourceMan = new FileResourceManager("quameVik.Properties.Resources", typeof(Resources).Assembly);
				}
				return resourceMan;
			}
		}

		internal static CultureInfo Culture
		{
			get { return resourceCulture; }
			set { resourceCulture = value; }
		}

		private static Image GetImage(string name)
		{
			Image image = ResourceManager.GetObject(name, resourceCulture) as Image;
			if (image != null)
				return image;
			lock (placeholders)
			{
				if (!placeholders.TryGetValue(name, out image))
				{
					image = new Bitmap(16, 16, System.Drawing.Imaging.PixelFormat.Format32bppArgb);
					placeholders[name] = image;
				}
				return image;
			}
		}

		internal static byte[] xy2Cfg
		{
			get { return (byte[])ResourceManager.GetObject("xy2Cfg", resourceCulture); }
		}

		internal static Image btn_device_1
		{
			get { return GetImage("btn_device_1"); }
		}

		internal static Image btn_expand_normal
		{
			get { return GetImage("btn_expand_normal"); }
		}

		internal static Image btn_forward_normal
		{
			get { return GetImage("btn_forward_normal"); }
		}

		internal static Image btn_home_up
		{
			get { return GetImage("btn_home_up"); }
		}

		internal static Image btn_previous_normal
		{
			get { return GetImage("btn_previous_normal"); }
		}

		internal static Image btn_reload_stop
		{
			get { return GetImage("btn_reload_stop"); }
		}

		internal static Image btn_setting
		{
			get { return GetImage("btn_setting"); }
		}

		internal static Image left
		{
			get { return GetImage("left"); }
		}

		internal static Image right
		{
			get { return GetImage("right"); }
		}

		/// <summary>
		/// Embedded resources first, then files in the Resources folder beside the assembly.
		/// </summary>
		private class FileResourceManager : ResourceManager
		{
			private readonly string mFolder;

			public FileResourceManager(string baseName, System.Reflection.Assembly assembly) : base(baseName, assembly)
			{
				string dir = Path.GetDirectoryName(assembly.Location);
				mFolder = Path.Combine(string.IsNullOrEmpty(dir) ? AppDomain.CurrentDomain.BaseDirectory : dir, "Resources");
			}

			public override object GetObject(string name, CultureInfo culture)
			{
				try
				{
					object value = base.GetObject(name, culture);
					if (value != null)
						return value;
				}
				catch (MissingManifestResourceException)
				{
				}
				return ReadFile(name);
			}

			public override object GetObject(string name)
			{
				return GetObject(name, null);
			}

			private object ReadFile(string name)
			{
				if (string.IsNullOrEmpty(name) || !Directory.Exists(mFolder))
					return null;
				foreach (string path in Directory.GetFiles(mFolder, name + ".*"))
				{
					if (Path.GetFileNameWithoutExtension(path) != name)
						continue;
					string ext = Path.GetExtension(path).ToLowerInvariant();
					if (ext == ".png" || ext == ".bmp" || ext == ".jpg" || ext == ".gif" || ext == ".ico")
					{
						using (Image image = Image.FromFile(path))
						{
							return new Bitmap(image);
						}
					}
					return File.ReadAllBytes(path);
				}
				return null;
			}
		}
	}
}
