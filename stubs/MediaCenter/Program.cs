// Stand-in for the Media Center player (the host program): MediaCenter.exe PLAYLIST creates the
// plug-in by its ProgId, shows it in a window and calls init, then plays the playlist into it by
// the commands read from standard input, one a line: play, pause, stop, next.
namespace MediaCenterStub
{
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Reflection;
    using System.Threading;
    using System.Windows.Forms;
    using mediacenter;
    using Microsoft.VisualBasic;

    public static class Program
    {
        [STAThread]
        public static int Main(string[] args)
        {
            if (args.Length != 1)
            {
                Console.Error.WriteLine("usage: MediaCenter.exe PLAYLIST");
                return 2;
            }
            List<IMJFileAutomation> files = new List<IMJFileAutomation>();
            foreach (string line in File.ReadAllLines(args[0]))
            {
                files.Add(new PlaylistFile(line));
            }
            Automation automation = new Automation(files);

            // Loading the plug-in's assembly stands in for its COM registration under the ProgId.
            Assembly.Load("ImonVFD");
            Control plugin = (Control)Interaction.CreateObject("MCPlugin.ImonVFD");
            Form window = new Form { Text = "Media Center", ClientSize = plugin.Size };
            window.Controls.Add(plugin);
            window.Shown += (sender, e) =>
            {
                plugin.GetType().InvokeMember("init", BindingFlags.InvokeMethod, null, plugin, new object[] { automation });
                new Thread(() => ReadCommands(automation, window)) { IsBackground = true }.Start();
            };
            Application.Run(window);
            return 0;
        }

        /// <summary>
        /// Runs each command from standard input and fires its event from this reading thread; at the
        /// end of input the window closes.
        /// </summary>
        private static void ReadCommands(Automation automation, Form window)
        {
            IMJPlaybackAutomation playback = automation.GetPlayback();
            string command;
            while ((command = Console.ReadLine()) != null)
            {
                string notification = "MCC: NOTIFY_PLAYER_STATE_CHANGE";
                switch (command.Trim())
                {
                    case "play":
                        playback.Play();
                        break;
                    case "pause":
                        playback.Pause();
                        break;
                    case "stop":
                        playback.Stop();
                        break;
                    case "next":
                        playback.Next();
                        notification = "MCC: NOTIFY_TRACK_CHANGE";
                        break;
                    default:
                        Console.Error.WriteLine("unknown command: " + command);
                        continue;
                }
                automation.Fire("MJEvent type: MCCommand", notification, "");
                // The plug-in handles the event later on the window's thread; waiting for that thread
                // here lets it read the state this command set before the next command changes it.
                window.Invoke(new Action(() => { }));
            }
            window.Invoke(new Action(window.Close));
            // The plug-in runs DoEvents in its handler, and Close can run there, nested, where its
            // quit message is taken from the window's loop; so the host ends the process itself.
            Environment.Exit(0);
        }
    }
}
