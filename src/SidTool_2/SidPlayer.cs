/*
 * Launches an external SID player program for one tune and sub song, and later ends it. Play picks
 * one of four executables under the application startup folder from the player name and the tune
 * path, builds a command line from the options, and starts it. The started Process is kept in the
 * shared process field. Stop and Kill act on whatever that field holds, which is normally the last
 * process Play started. Stop sets the field back to null when it succeeds.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Windows.Forms;

namespace SidTool_2
{
    public class SidPlayer
    {

        /// <summary>
        /// Object to run the sid players
        /// </summary>
        public Process process = null;

        /// <summary>
        /// These executable locations are relative to Application.StartupPath, and Play combines
        /// one of them with that folder, so the tools folder must sit beside the program.
        /// </summary>
        private const string REL_PATH_VSID = "tools\\WinVice\\bin\\vsid.exe";

        private const string REL_PATH_VSID_LEGACY = "tools\\WinVice-Legacy\\bin\\vsid.exe";

        private const string REL_PATH_SIDPLAY = "tools\\sidplay\\sidplay2w.exe";

        private const string REL_PATH_SIDPLAYFP = "tools\\sidplayfp\\sidplayfp.exe";

        /// <summary>
        /// Play the Sid passed in file parameter
        /// </summary>
        /// <param name="opts">Current options</param>
        /// <param name="Player">Selected Player</param>
        /// <param name="Fullpath">Path of song to play</param>
        /// <param name="CurrentSong">The chosen sub song number</param>
        public void Play(Options opts, string Player, string Fullpath, int CurrentSong)
        {
            try
            {
                // A new Process is made on each call, and any earlier instance in the field is
                // replaced here, not stopped.
                process = new Process();
                // Branch order matters: a path containing _3SID skips sidplay2 and, unless
                // sidplayfp was chosen, falls into the legacy vsid branch. A player name that
                // matches no branch leaves FileName empty, so Start throws and the catch reports
                // it.
                if (Player == "sidplay2" && !Fullpath.Contains("_3SID"))
                {
                    process.StartInfo.FileName = Path.Combine(Application.StartupPath, REL_PATH_SIDPLAY);
                    // The sub song comes first, then the quoted absolute path, e.g. song 2 gives
                    // -o2 followed by the path.
                    process.StartInfo.Arguments = " -o" + CurrentSong + " \"" + Path.GetFullPath(Fullpath) + "\"";
                    // An options value of Hidden or Minimized maps to that window style, and any
                    // other value opens a normal window; the other branches use the same mapping.
                    process.StartInfo.WindowStyle = (opts.WindowStyle == "Hidden") ? ProcessWindowStyle.Hidden : ((opts.WindowStyle == "Minimized") ? ProcessWindowStyle.Minimized : ProcessWindowStyle.Normal);
                }
                else if (Player == "sidplayfp")
                {
                    // The switches are appended to the initially empty Arguments before the path
                    // is added; model 6581 gives -mo and any other model gives -mn.
                    if (opts.ForceSidModel)
                    {
                        string modelLetter = (opts.SidModel == "6581") ? "o" : "n";
                        process.StartInfo.Arguments += " -m" + modelLetter + " ";
                    }
                    if (opts.ForceSidSpeed)
                    {
                        // Only the first letter of the speed name is used, lowercased, e.g. NTSC
                        // gives -vn.
                        process.StartInfo.Arguments += "-v" + opts.SidSpeed.Substring(0, 1).ToLower() + " ";
                    }
                    process.StartInfo.FileName = Path.Combine(Application.StartupPath, REL_PATH_SIDPLAYFP);
                    // Example: with forced model 8580, forced speed PAL and song 3, the arguments
                    // become ' -mn -vp  "full path" -o3'.
                    process.StartInfo.Arguments = process.StartInfo.Arguments + " \"" + Path.GetFullPath(Fullpath) + "\" -o" + CurrentSong;
                    process.StartInfo.WindowStyle = (opts.WindowStyle == "Hidden") ? ProcessWindowStyle.Hidden : ((opts.WindowStyle == "Minimized") ? ProcessWindowStyle.Minimized : ProcessWindowStyle.Normal);
                }
                else if (Player == "vsid_legacy" || Fullpath.Contains("_3SID"))
                {
                    // The model id is computed even when the model is not forced, but it is only
                    // used when ForceSidModel is set.
                    string sidModelId = GetSidModelIdFromName(opts.SidModel);
                    process.StartInfo.FileName = Path.Combine(Application.StartupPath, REL_PATH_VSID_LEGACY);
                    process.StartInfo.Arguments = " -tune " + CurrentSong;
                    if (opts.ForceSidModel)
                    {
                        process.StartInfo.Arguments += " -sidenginemodel " + sidModelId.ToLower() + " ";
                    }
                    if (opts.ForceSidSpeed)
                    {
                        // The whole speed name is passed lowercased as a switch, e.g. PAL gives
                        // -pal.
                        process.StartInfo.Arguments += " -" + opts.SidSpeed.ToLower() + " ";
                    }
                    // The confirm-exit switch is added only when the player window will be
                    // visible.
                    if (opts.WindowStyle != "Hidden")
                    {
                        process.StartInfo.Arguments += " +confirmexit ";
                    }
                    // Unlike the sidplay branches, the path is passed as given and is not made
                    // absolute with Path.GetFullPath.
                    process.StartInfo.Arguments += " \"" + Fullpath + "\"";
                    process.StartInfo.WindowStyle = (opts.WindowStyle == "Hidden") ? ProcessWindowStyle.Hidden : ((opts.WindowStyle == "Minimized") ? ProcessWindowStyle.Minimized : ProcessWindowStyle.Normal);
                }
                else if (Player == "vsid" || Fullpath.Contains("_3SID"))
                {
                    string sidModelId = GetSidModelIdFromName(opts.SidModel);
                    process.StartInfo.FileName = Path.Combine(Application.StartupPath, REL_PATH_VSID);
                    process.StartInfo.Arguments = " -tune " + CurrentSong;
                    if (opts.ForceSidModel)
                    {
                        process.StartInfo.Arguments += " -sidenginemodel " + sidModelId.ToLower() + " ";
                    }
                    if (opts.ForceSidSpeed)
                    {
                        process.StartInfo.Arguments += " -" + opts.SidSpeed.ToLower() + " ";
                    }
                    if (opts.WindowStyle != "Hidden")
                    {
                        // This branch passes +confirmonexit, whereas the legacy branch passes
                        // +confirmexit.
                        process.StartInfo.Arguments += " +confirmonexit ";
                    }
                    process.StartInfo.Arguments += " \"" + Fullpath + "\"";
                    process.StartInfo.WindowStyle = (opts.WindowStyle == "Hidden") ? ProcessWindowStyle.Hidden : ((opts.WindowStyle == "Minimized") ? ProcessWindowStyle.Minimized : ProcessWindowStyle.Normal);
                }
                process.Start();
            }
            catch (Exception ex)
            {
                Stop();
                // The error text is the exception message followed by the executable path,
                // separated by a carriage return.
                UiTools.ShowErrorBox(ex.Message + "\r" + process.StartInfo.FileName);
            }
        }

        /// <summary>
        /// Kill the player process
        /// </summary>
        public void Kill()
        {
            try
            {
                // Any exception is ignored, including the one thrown when the field is null.
                process.Kill();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// End the sid process
        /// </summary>
        /// <returns>Boolean, false means we were unable</returns>
        public bool Stop()
        {
            if (process != null)
            {
                try
                {
                    // A hidden player has no window to close, so it is killed. A visible one is
                    // asked to close its main window, and Close then releases the resources of the
                    // Process object.
                    if (process.StartInfo.WindowStyle == ProcessWindowStyle.Hidden)
                    {
                        process.Kill();
                    }
                    else
                    {
                        process.CloseMainWindow();
                        process.Close();
                    }
                    // The field is cleared only after success. If an exception occurs, the field
                    // keeps the process and the method returns false.
                    process = null;
                    return true;
                }
                catch (Exception)
                {
                }
            }
            // This returns true when there was no process to stop.
            return process == null;
        }

        /// <summary>
        /// Maps 8580 to 257 and 6581 to 256; any other name, including null, also gives 256.
        /// </summary>
        private static string GetSidModelIdFromName(string name)
        {
            if (name == "8580")
            {
                return "257";
            }
            if (name == "6581")
            {
                return "256";
            }
            return "256";
        }
    }
}
