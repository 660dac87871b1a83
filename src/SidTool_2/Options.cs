/*
 * Holds the program's settings as string pairs in one dictionary whose keys start with "cfg_", and
 * exposes typed properties that convert on every read and write. Reset, which the constructor
 * calls, fills every key the properties use, so the getters find their entries. Booleans are
 * stored as "Yes" or "No" and integers as decimal text. SetNamedOption writes raw key and value
 * pairs, and BuildLinesForConfigFile turns the whole dictionary, extra keys included, into
 * key=value lines.
 */
using System;
using System.Collections.Generic;

namespace SidTool_2
{
    public class Options
    {
        public const String DEFAULT_SID_EMU = "sidplay2";

        /// <summary>
        /// Single store for all settings; the typed properties are views on it rather than separate
        /// fields.
        /// </summary>
        private readonly Dictionary<String, String> _opts = new Dictionary<string, string>();

        public Options()
        {
            Reset();
        }

        public void Reset()
        {
            // Clearing first drops keys added through SetNamedOption that no property uses, so
            // after Reset only the defaults below remain.
            _opts.Clear();
            DefaultPlayTime = 120;
            MaxPlayTimeOverride = 240;
            IgnoreMaxPlayTimeOverride = true;
            SkipBelowMinPlaytime = 7;
            PreferredEmu = DEFAULT_SID_EMU;
            ForceSidModel = false;
            ForceSidSpeed = false;
            SidModel = "6581";
            SidSpeed = "NTSC";
            WindowStyle = "Hidden";
            CheckUpdate = true;
            AutoStartSidEmu = true;
            Playlist = String.Empty;
            Lastfolder = String.Empty;
            Lastsid = String.Empty;
            Winprops = "100#100#945#554";
            Playlistprops = "100#100#100#54#100#180#";
            HvscPath = String.Empty;
            StartAtOne = false;
            SavedNode = String.Empty;
        }

        public Int32 DefaultPlayTime
        {
            // Parsed on every read; a value like "abc" stored through SetNamedOption makes this
            // throw, while a null value reads as 0.
            get { return Convert.ToInt32(_opts["cfg_DefaultPlayTime"]); }
            set { _opts["cfg_DefaultPlayTime"] = value.ToString(); }
        }

        public Int32 MaxPlayTimeOverride
        {
            get { return Convert.ToInt32(_opts["cfg_MaxPlayTimeOverride"]); }
            set { _opts["cfg_MaxPlayTimeOverride"] = value.ToString(); }
        }

        /// <summary>
        /// Its key, cfg_IgnoreMaxPlayTimeOverrideOnPlaylist, differs from the property name, which
        /// matters when setting it through SetNamedOption.
        /// </summary>
        public Boolean IgnoreMaxPlayTimeOverride
        {
            // Only the exact, case-sensitive text "Yes" reads as true; "yes", "1" or "true" all
            // read as false.
            get { return "Yes" == _opts["cfg_IgnoreMaxPlayTimeOverrideOnPlaylist"]; }
            set { _opts["cfg_IgnoreMaxPlayTimeOverrideOnPlaylist"] = value ? "Yes" : "No"; }
        }

        public Int32 SkipBelowMinPlaytime
        {
            get { return Convert.ToInt32(_opts["cfg_SkipBelowMinPlaytime"]); }
            set { _opts["cfg_SkipBelowMinPlaytime"] = value.ToString(); }
        }

        public Boolean AutoStartSidEmu
        {
            get { return "Yes" == _opts["cfg_AutoStartSidEmu"]; }
            set { _opts["cfg_AutoStartSidEmu"] = value ? "Yes" : "No"; }
        }

        public Boolean ForceSidModel
        {
            get { return "Yes" == _opts["cfg_ForceSidModel"]; }
            set { _opts["cfg_ForceSidModel"] = value ? "Yes" : "No"; }
        }

        public Boolean ForceSidSpeed
        {
            get { return "Yes" == _opts["cfg_ForceSidSpeed"]; }
            set { _opts["cfg_ForceSidSpeed"] = value ? "Yes" : "No"; }
        }

        public Boolean CheckUpdate
        {
            get { return "Yes" == _opts["cfg_CheckUpdate"]; }
            set { _opts["cfg_CheckUpdate"] = value ? "Yes" : "No"; }
        }

        public String PreferredEmu
        {
            get { return _opts["cfg_PreferredEmu"]; }
            set { _opts["cfg_PreferredEmu"] = value; }
        }

        public Boolean StartAtOne
        {
            get { return "Yes" == _opts["cfg_StartAtOne"]; }
            set { _opts["cfg_StartAtOne"] = value ? "Yes" : "No"; }
        }

        public String SavedNode
        {
            get { return _opts["cfg_SavedNode"]; }
            set { _opts["cfg_SavedNode"] = value; }
        }

        public String SidModel
        {
            get { return _opts["cfg_SidModel"]; }
            set
            {
                // "6851" is rewritten to "6581" before storing; values given to SetNamedOption
                // skip this step.
                if (value == "6851")
                {
                    value = "6581";
                }
                _opts["cfg_SidModel"] = value;
            }
        }

        public String SidSpeed
        {
            get { return _opts["cfg_SidSpeed"]; }
            set { _opts["cfg_SidSpeed"] = value; }
        }

        public String HvscPath
        {
            get { return _opts["cfg_HvscPath"]; }
            set { _opts["cfg_HvscPath"] = value; }
        }

        public String Playlist
        {
            get { return _opts["cfg_Playlist"]; }
            set { _opts["cfg_Playlist"] = value; }
        }

        public String WindowStyle
        {
            get { return _opts["cfg_WindowStyle"]; }
            set { _opts["cfg_WindowStyle"] = value; }
        }

        public String Lastfolder
        {
            get { return _opts["cfg_Lastfolder"]; }
            set { _opts["cfg_Lastfolder"] = value; }
        }

        public String Lastsid
        {
            get { return _opts["cfg_Lastsid"]; }
            set { _opts["cfg_Lastsid"] = value; }
        }

        public String Winprops
        {
            get { return _opts["cfg_Winprops"]; }
            set { _opts["cfg_Winprops"] = value; }
        }

        public String Playlistprops
        {
            get { return _opts["cfg_Playlistprops"]; }
            set { _opts["cfg_Playlistprops"] = value; }
        }

        public void SetNamedOption(String key, String value)
        {
            // No check or mapping: the value is stored as given and read later by whichever
            // property owns the key, or only written back out if none does.
            _opts[key] = value;
        }

        public IEnumerable<String> BuildLinesForConfigFile()
        {
            var lines = new List<String>();
            foreach (var option in _opts)
            {
                // Each pair becomes one Key=Value line with no escaping, so the default window
                // value is written as cfg_Winprops=100#100#945#554.
                lines.Add(option.Key + "=" + option.Value);
            }
            return lines;
        }
    }
}
