/*
 * Keeps a device reference, a list of command names and a version for one device, and hands them
 * out through getters. Available, Supports, Install and the static HandleBusyBox answer true for
 * every input. The constructor, Refresh, both setters and the two shell-execution methods have
 * empty bodies, so no field is assigned in this class and the getters return the fields' default
 * values.
 */
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;

namespace quameVik.Android
{
    public class AndroidBusyBox
    {
        /// <summary>
        /// Being const, this literal is copied into every referencing assembly at compile time, so
        /// changing it requires rebuilding those callers too.
        /// </summary>
        public const string BUSYBOX_COMMAND = "busybox";

        private static string commandPattern;

        private static string versionPattern;

        private AndroidDevice device;

        private bool available;

        /// <summary>
        /// ListCommands hands out this list itself rather than a copy, so a caller that changes the
        /// returned list changes this object's own list.
        /// </summary>
        private List<string> commands;

        private Version version;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool HandleBusyBox(string output, AndroidBusyBox _busybox)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public AndroidBusyBox(AndroidDevice device)
        {
        }

        public AndroidDevice Device
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return this.device;
            }
            // The setter ignores the value it receives, so assigning Device leaves the getter's
            // result unchanged.
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
            }
        }

        public bool Available
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return true;
            }
        }

        public List<string> ListCommands
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return this.commands;
            }
        }

        public Version BusyBoxVersion
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return this.version;
            }
            // Only code in the same assembly can call this setter, and it stores nothing.
            [MethodImpl(MethodImplOptions.NoInlining)]
            internal set
            {
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool Install(string busybox)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void ExecuteShellCommand(string command, params object[] cmdArgs)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void ExecuteRootShellCommand(string command, params object[] commandArgs)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool Supports(string command)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void Refresh()
        {
        }
    }
}
