using System.Collections.Generic;

namespace quameVik.Android
{
    /// <summary>The signed-in user's friends, by id.</summary>
    public class AirFriendMgr
    {
        public Dictionary<string, AirFriend> Friends = new Dictionary<string, AirFriend>();
    }
}
