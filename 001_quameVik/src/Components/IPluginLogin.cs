/*
 * A login plugin contract that exposes the user's profile, score and message count as read-only
 * properties. It has methods to check login, log in, log out, update the score and add score, and
 * events for login, logout and added score.
 */
using System;
using System.Drawing;

namespace quameVik.Components
{
    public interface IPluginLogin : IPlugin
    {
        bool IsLogin { get; }
        string Uid { get; }
        string UserAccount { get; }
        string NickName { get; }
        string Country { get; }
        string Province { get; }
        string City { get; }
        Image Picture { get; }
        int Score { get; }
        int ScoreUsable { get; }
        int ReturnCode { get; }
        string ErrorMsg { get; }
        int NewMsgCount { get; }

        void CheckLogin();

        void UpdateScore();

        bool Login();

        bool Logout();

        bool AddScore(ScoreAction action, string strDescription);

        event EventHandler LoginEvent;

        event EventHandler LogoutEvent;

        event EventHandler AddScoreEvent;
    }
}
