/*
 * Holds a model string and a width and height. W, H and M read and write their backing fields
 * directly, with no validation.
 */
using quameVik.CoreFoundation;
using quameVik.Device;

namespace quameVik.Device
{
	public class AppleDevice
	{
		private string m_Model;

		private int m_Width;

		private int m_Height;

		public int W
		{
			get
			{
				return m_Width;
			}
			set
			{
				m_Width = value;
			}
		}

		public int H
		{
			get
			{
				return m_Height;
			}
			set
			{
				m_Height = value;
			}
		}

		public string M
		{
			get
			{
				return m_Model;
			}
			set
			{
				m_Model = value;
			}
		}

		public AppleDevice()
		{
			lGywYxKQGIPpgsdU6Ox.O32WucKGp8qd3YH590g.Kqf2q9DzWLJwL();
		}
	}
}
