/*
 * Holds the descriptive fields of one SID tune, each stored as a string in a private dictionary
 * keyed by field name. String properties read and write their entries directly, while the integer
 * properties convert to and from text on each access. The constructor seeds every key with an
 * empty string or 0, so any getter works on a new instance. PlaytimeDisplay formats the stored
 * seconds as minutes and seconds.
 */
using System;
using System.Collections.Generic;

namespace SidTool_2
{
    public class SidDetails
    {
        /// <summary>
        /// Every getter uses the indexer, which throws KeyNotFoundException for an absent key, so
        /// each key must be assigned before its property is read.
        /// </summary>
        private readonly Dictionary<string, string> _deets = new Dictionary<string, string>();

        public SidDetails()
        {
            Reset(); // default empty assignments
        }

        private void Reset()
        {
            _deets.Clear();

            // Must cover every property's key; a property added without a line here would throw on
            // its first read. The integer properties are stored as "0".
            Title = Author = Md5 = Sidversion = SIDClockspeed = SIDChip = "";
            startPage = pageLength = Released = Versionnumber = dataOffset = loadAdress = initAdress = playAdress = "";
            Startsong = Currentsong = Subsongs = PlaytimeinSecs = 0;
        }

        public string Title
        {
            get => _deets["Title"];
            set => _deets["Title"] = value;
        }

        public string Author
        {
            get => _deets["Author"];
            set => _deets["Author"] = value;
        }

        /// <summary>
        /// Stored under the lowercase key "md5", unlike the other entries, whose keys match their
        /// property names.
        /// </summary>
        public string Md5
        {
            get => _deets["md5"];
            set => _deets["md5"] = value;
        }

        public string Sidversion
        {
            get => _deets["Sidversion"];
            set => _deets["Sidversion"] = value;
        }

        public string SIDClockspeed
        {
            get => _deets["SIDClockspeed"];
            set => _deets["SIDClockspeed"] = value;
        }

        public string SIDChip
        {
            get => _deets["SIDChip"];
            set => _deets["SIDChip"] = value;
        }

        public string startPage
        {
            get => _deets["startPage"];
            set => _deets["startPage"] = value;
        }

        public string pageLength
        {
            get => _deets["pageLength"];
            set => _deets["pageLength"] = value;
        }

        public int Startsong
        {
            // Parsed on every read. The setters store only int.ToString() output, so
            // Convert.ToInt32 always gets a valid integer string.
            get => Convert.ToInt32(_deets["Startsong"]);
            set => _deets["Startsong"] = value.ToString();
        }

        public int Currentsong
        {
            get => Convert.ToInt32(_deets["Currentsong"]);
            set => _deets["Currentsong"] = value.ToString();
        }

        public string Released
        {
            get => _deets["Released"];
            set => _deets["Released"] = value;
        }

        public string Versionnumber
        {
            get => _deets["Versionnumber"];
            set => _deets["Versionnumber"] = value;
        }

        public string dataOffset
        {
            get => _deets["dataOffset"];
            set => _deets["dataOffset"] = value;
        }

        public string loadAdress
        {
            get => _deets["loadAdress"];
            set => _deets["loadAdress"] = value;
        }

        public string initAdress
        {
            get => _deets["initAdress"];
            set => _deets["initAdress"] = value;
        }

        public string playAdress
        {
            get => _deets["playAdress"];
            set => _deets["playAdress"] = value;
        }

        public int Subsongs
        {
            get => Convert.ToInt32(_deets["Subsongs"]);
            set => _deets["Subsongs"] = value.ToString();
        }

        public int PlaytimeinSecs
        {
            get => Convert.ToInt32(_deets["PlaytimeinSecs"]);
            set => _deets["PlaytimeinSecs"] = value.ToString();
        }

        /// <summary>
        /// Minutes and seconds are each padded to two digits, so 125 seconds gives 2 and 5, shown
        /// as "02:05". Minutes are not capped, so 6000 seconds shows "100:00".
        /// </summary>
        public string PlaytimeDisplay
        {
            get
            {
                int minutes = PlaytimeinSecs / 60;
                int seconds = PlaytimeinSecs % 60;
                return minutes.ToString().PadLeft(2, '0') + ":" + seconds.ToString().PadLeft(2, '0');
            }
        }
    }
}
