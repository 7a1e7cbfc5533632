/*
 * Holds one friend account read from JSON and pairs it with a placeholder AirDevice, so a friend
 * can be listed where devices are listed. The instance constructor builds that device as a friend
 * type with file sending turned off. Convert later fills the account fields from a JsonObject and
 * copies the account ID and nickname onto the device. A static instance flagged as add-friend goes
 * through the same construction, then marks itself and its device for that role.
 */
using System;
using System.Text;
using System.Drawing;
using CoreTag;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
	public class AirFriend
	{
		public string AccountID;

		public string Mail;
		public string NickName;
		public string OriginNickName;

		public string Error;

		public bool IsValid;

		public bool IsVerifying
		{
			get { return _isVerifying; }
			set { _isVerifying = value; }
		}

		private bool _isVerifying = false;

		public string AirServerNotifyID;
		public string Operation;

		public bool IsFromPop;

		public bool IsAddFriend = false;

		public AirAccountType AccountType;

		public static AirFriend AddFriendDummyFriend;
		public AirDevice DummyDevice;


		/// <summary>
		/// Runs after the instance constructor has created DummyDevice, which every later line here
		/// writes to.
		/// </summary>
		static AirFriend()
		{
			AddFriendDummyFriend = new AirFriend();
			AddFriendDummyFriend.IsAddFriend = true;
			AddFriendDummyFriend.AccountID = TagCloud.GetString(321);
			AddFriendDummyFriend.DummyDevice.AppVersion = AirSetting.EnableEditBlackListonDevice.ToString();
			AddFriendDummyFriend.DummyDevice.IsDummyDevice = true;
			AddFriendDummyFriend.DummyDevice.DeviceID = TagCloud.GetString(321);
			AddFriendDummyFriend.DummyDevice.deviceFrom = AirTransferFrom.Friend;
			AddFriendDummyFriend.DummyDevice.CanSendFiles = false;
			AddFriendDummyFriend.DummyDevice.DeviceType = AirDeviceType.Friend;
			AddFriendDummyFriend.DummyDevice.NickName = String.Empty;
            AddFriendDummyFriend.DummyDevice.ManualGroup = 0;
            AddFriendDummyFriend.DummyDevice.IsAddFriend = true;
		}

		public AirFriend()
		{
			try
			{
				DummyDevice = new AirDevice();
				DummyDevice.DeviceType = AirDeviceType.Friend;
				DummyDevice.NickName = String.Empty;
				DummyDevice.DeviceID = TagCloud.GetString(321);
				DummyDevice.deviceFrom = AirTransferFrom.Friend;
				DummyDevice.CanSendFiles = false;
			}
			catch (Exception ex)
			{
				AirLog.L(AirModelKey.Normal, AirLogLevel.Error, "AirFriend_NewInit Exception:" + ex.Message);
			}
		}

		/// <summary>
		/// Fields are assigned in order, so an exception partway through leaves the earlier ones
		/// set; the exception is logged, not rethrown.
		/// </summary>
		public void Convert(JsonObject jsFriend)
		{
			try
			{
				this.AccountID = jsFriend.Get("accountID");
				this.Mail = jsFriend.Get("email");

				this.NickName = jsFriend.Get("nickname");

				DummyDevice.NickName = this.NickName;

				this.OriginNickName = this.NickName;
				
				DummyDevice.AppVersion = AirSetting.EnableEditBlackListonDevice.ToString();
				DummyDevice.IsDummyDevice = true;
				// The device ID becomes the account ID, replacing the default the constructor gave
				// it.
				DummyDevice.DeviceID = this.AccountID;
			}
			catch (Exception ex)
			{
				AirLog.L(AirModelKey.Normal, AirLogLevel.Error, TagCloud.GetString(513) + ex.Message);
			}
		}

		public System.Drawing.Image Avatar
		{
			get
			{
				return null;
			}
		}

		public string AvatarFile
		{
			get
			{
				return null;
			}
		}
	}
}
