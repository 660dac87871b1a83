using SidTool_2.Properties;
using System;
using System.Collections.Generic;
using System.IO;
using System.Security.Cryptography;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace SidTool_2
{
    /// <summary>
    /// One tune of the collection. The playtime and STIL dictionaries are static, so the first
    /// instance builds them and later instances reuse them.
    /// </summary>
    public class SidTune
    {
        /// <summary>
        /// Gets and Sets the Songpath
        /// </summary>
        public string sSongpath { get; set; }

        /// <summary>
        /// Gets or Sets the CurrentSong number
        /// </summary>
        public int iCurrentSong { get; set; }

        /// <summary>
        /// Creates an instance of the PLayer
        /// </summary>
        public SidPlayer ThePlayer = new SidPlayer();

        /// <summary>
        /// To hold the player type
        /// </summary>
        private readonly string sPlayer = null;

        /// <summary>
        /// Holds the HVSC base path
        /// </summary>
        public string sHVSCPath = null;

        /// <summary>
        /// Full path of the file
        /// </summary>
        public string sFullpath = null;

        /// <summary>
        /// If Sid file is a PAL only then use this Vice option for setting speed accuracy
        /// </summary>
        public string sViceoptions = null;

        public string sLoadpath = null;

        public SidDetails sidDetails = null;

        /// <summary>
        /// Holds the HVSC document files see SIDTUNE.BuildPlaytimeDictionary() and SIDTUNE.BuildSTILDictionary()
        /// </summary>
        public static Dictionary<string, int[]> dicPlaytimes = null;

        /// <summary>
        /// Holds STIL data for every file in the format full_path_to_file, file_kewords
        /// </summary>
        public static Dictionary<string, string> dicSTILInfo = null;

        /// <summary>
        /// Options from which we can get all Sidtool's settings 
        /// </summary>
        public Options opts = null;

        private readonly OptionsForm frmOptions = new OptionsForm();

        public SidTune(string sHvscPath, string Nodepath = "MUSICIANS\\H\\Huelsbeck_Chris", string file = "Great_Giana_Sisters.sid", string sPlayer = "sidplay2")
        {
            // Backslashes are stripped from the file name and doubled ones in Nodepath are
            // collapsed. An empty file name returns early, leaving paths, options and details
            // null.
            file = file.Replace("\\", "");
            Nodepath = Nodepath.Replace("\\\\", "\\");
            if (string.IsNullOrEmpty(file))
            {
                return;
            }

            // Must be set before the dictionaries are built below, because both read their files
            // relative to this path.
            sHVSCPath = sHvscPath;
            this.sPlayer = sPlayer;

            // Relative to the collection root, e.g.
            // "MUSICIANS\H\Huelsbeck_Chris\Great_Giana_Sisters.sid". sFullpath adds the HVSC path
            // in front.
            sLoadpath = Nodepath + "\\" + file;
            sFullpath = sHVSCPath + "\\" + Nodepath + "\\" + file;
            sSongpath = Path.Combine(Nodepath, file);

            // Update the song length dictionary if it doesn't exist
            if (dicPlaytimes == null)
                dicPlaytimes = BuildPlaytimeDictionary();

            // Update the STIL dictionary if it doesn't exist
            if (dicSTILInfo == null)
                dicSTILInfo = BuildSTILDictionary();


            // Get the options from the options form
            opts = frmOptions.GetOptions();

            // Load runs only for an existing file. Otherwise sidDetails stays null.
            if (!File.Exists(sFullpath))
            {
                UiTools.ShowErrorBox("Sid not found! Try checking your HVSC path and make sure your HVSC version is correct.");
            }
            else
            {
                Load();
            }
        }

        /// <summary>
        /// Gets Sids information
        /// </summary>
        /// <returns></returns>
        public SidDetails GetSidDetails()
        {
            return sidDetails;
        }

        /// <summary>
        /// Builds the STIL dictionary on first use, so callers can ask before any tune was loaded.
        /// </summary>
        public Dictionary<string, string> GetSTILDetails()
        {
            // Update the STIL dictionary if it doesn't exist
            if (dicSTILInfo == null)
                dicSTILInfo = BuildSTILDictionary();

            return dicSTILInfo;
        }

        /// <summary>
        /// Sets the CurrentSong
        /// </summary>
        /// <param name="songNum"></param>
        public void SetCurrentSubSong(int songNum)
        {
            this.iCurrentSong = songNum;
        }

        /// <summary>
        /// Makes a dictionary of the playtimes for the HVSC from the "Songlengths.md5" file, keyed by the MD5 hash of each Sid.
        /// Each entry holds the playtime in seconds of every sub song.
        /// </summary>
        /// <returns></returns>
        public Dictionary<string, int[]> BuildPlaytimeDictionary()
        {
            // Returns an empty dictionary when the file is missing. After a read error it keeps
            // every entry parsed before the error.
            Dictionary<string, int[]> dicPlaytimes = new Dictionary<string, int[]>();
            string sLoadpath = Path.Combine(sHVSCPath, "DOCUMENTS\\Songlengths.md5");
            try
            {
                if (!File.Exists(sLoadpath))
                {
                    UiTools.ShowInfoBox("Songlength file not found. Sids will play for the default time set in options.");
                    return dicPlaytimes;
                }

                using (var st = new StreamReader(sLoadpath, Encoding.Default))
                {
                    // The first line is a header. After it, each record is taken as two lines: one
                    // skipped line, then "md5=times".
                    st.ReadLine();
                    string[] b;
                    while (!st.EndOfStream)
                    {
                        st.ReadLine();
                        string row0 = st.ReadLine();
                        // The first 32 characters are the hex MD5, and the times start after the
                        // separator at index 32.
                        string sMd = row0.Substring(0, 32);
                        string s = row0.Substring(33).Split('=')[0];
                        b = s.Split(' ');
                        // One slot per space-separated time, so sub song n sits at index n-1.
                        // "0:34 1:02.5" gives [34, 62].
                        int[] iPlaytimes = new int[b.GetUpperBound(0) + 1];
                        for (int i = 0; i < b.Length; i++)
                        {
                            string[] time = b[i].Split(':');
                            // Fractional seconds are dropped, e.g. "1:02.5" becomes "02".
                            int decimalPointIndex = time[1].IndexOf(".", 0);
                            if (decimalPointIndex > 0)
                            {
                                time[1] = time[1].Substring(0,decimalPointIndex);
                            }
                            // "m:ss" becomes seconds, e.g. "3:15" gives 3*60 + 15 = 195.
                            iPlaytimes[i] = (Convert.ToInt32(time[0]) * 60) + Convert.ToInt32(time[1]);
                        }
                        // A repeated hash overwrites the earlier entry.
                        dicPlaytimes[sMd] = iPlaytimes;
                    }
                    st.Close();
                }
            }
            catch (Exception e)
            {
                UiTools.ShowErrorBox(e.Message);
            }
            return dicPlaytimes;
        }

        /// <summary>
        /// Makes a dictionary of the STIL comments for the HVSC from the "STIL.txt" file, keyed by the path of each Sid in the collection.
        /// </summary>
        /// <returns></returns>
        public Dictionary<string, string> BuildSTILDictionary()
        {
            string row=null, id=null;
            Dictionary<string, string> dicSTILInfo = new Dictionary<string, string>();
            try
            {
                // Read and store
                string sLoadpath = Path.Combine(sHVSCPath, "DOCUMENTS\\STIL.txt");
                StreamReader sr = new StreamReader(sLoadpath, Encoding.Default);

                try
                {
                    // Read the head comments until the first real content is reached.
                    row = sr.ReadLine();

                    #region Find the first relevant row which contains the path to the file this technical info belongs to
                    // Skips header lines until the first row starting with "/", which is the first
                    // key. If no such row exists, ReadLine returns null, this throws, and the
                    // outer catch returns an empty dictionary.
                    while (row.Length == 0 || row.Substring(0, 1) != "/")
                    {
                        row = sr.ReadLine();
                    }
                    #endregion Find the first relevant row which contains the path to the file this technical info belongs to


                    // This should be the first relevant row which contains the path to the file this technical info belongs to
                    // Store the row as the key (=name and path to where the Sid belongs in the HVSC colelction)
                    id = row;

                    // Read and add all the comments lines to the dictionary record
                    string comments = "";
                    while (!sr.EndOfStream)
                    {
                        row = sr.ReadLine();
                        // Non-empty lines not starting with "/" or "#" are comment text, joined
                        // with single spaces.
                        if (!string.IsNullOrEmpty(row) && row.Substring(0, 1) != "/" && row.Substring(0, 1) != "#")
                        {
                            //collect the comments and store them in an internal variable
                            comments = comments + " " + row;

                        }
                        // A path row starts the next record
                        else if (!String.IsNullOrEmpty(row))
                        {

                            // Finally, replace all repeated white space characters with one

                            RegexOptions options = RegexOptions.None;
                            Regex regex = new Regex("[ ]{2,}", options);
                            // Collapses runs of spaces, e.g. "a   b" becomes "a b".
                            comments = regex.Replace(comments, " ");


                            // We are now ready to add the (collected so far) comments in the dictionary.  
                            dicSTILInfo[id] = " " + comments;

                            // Now we continue to look for the next comment paragraph.
                            // Let's set the id to a path of the Sid we read from this row
                            // Also empty the comments variable as we move on to collecting comments for the next Sid
                            id = row;
                            // Any other non-empty line, starting with "/" or "#", closes the
                            // current record and becomes the next key. A key with no text stored
                            // above is saved as " ".
                            comments = "";
                        }
                    }

                    // The last record has no following key, so it is stored here, but only if it
                    // has text.
                    if (comments.Length > 0)
                    {
                        dicSTILInfo[id] = " " + new Regex("[ ]{2,}", RegexOptions.None).Replace(comments, " ");
                    }

                }
                finally
                {
                    // The reader is released even if parsing throws. The outer catch swallows
                    // every error and keeps the entries parsed so far.
                    sr.Dispose();
                }
            }
            catch
            { }
            return dicSTILInfo;
        }

        /// <summary>
        /// Gets the play time of the current sub song from the dictionary of sid play times and saves it to the Sid details
        /// </summary>
        /// <returns></returns>
        public int GetPlayTime()
        {

            // Needs sidDetails from Load. iCurrentSong is 1-based.
            string md5 = sidDetails.Md5;
            try
            {
                // An unknown hash, a null hash or a sub song outside the array throws. The catch
                // then uses the default play time from the options.
                int[] times = dicPlaytimes[md5];
                sidDetails.PlaytimeinSecs = times[iCurrentSong - 1];

                return times[iCurrentSong - 1];
            }
            catch
            {
                int defTime = frmOptions.GetOptions().DefaultPlayTime;
                sidDetails.PlaytimeinSecs = defTime;
                return defTime;

            }
        }

        /// <summary>
        /// Formats a high byte and a low byte as "$" plus two hex digits each, e.g. (0x10, 0x05)
        /// gives "$1005".
        /// </summary>
        private string Hex2String(int a, int b)
        {
            string r = "$";
            if (a != 0)
            {
                r = (a < 16 ? r + "0" + a.ToString("X") : r + a.ToString("X"));
            }
            else
            {
                r += "00";
            }
            if (b != 0)
            {
                r = (b < 16 ? r + "0" + b.ToString("X") : r + b.ToString("X"));
            }
            else
            {
                r += "00";
            }
            return r;
        }

        /// <summary>
        /// Returns the low 16 bits as a binary string, most significant bit first, e.g. 5 gives
        /// "0000000000000101". Index i holds bit 15-i.
        /// </summary>
        private string IntToBinString(int intNumber)
        {
            string text = "";
            int num = 15;
            do
            {
                text = ((intNumber & (1 << num)) != (1 << num)) ? (text + "0") : (text + "1");
                num--;
            }
            while (num >= 0);
            return text;
        }

        /// <summary>
        /// Loads the Sid header and gets the details
        /// </summary>
        /// <returns></returns>
        private SidDetails Load()
        {
            // Header fields are read in file order. Each read advances the stream, so the reads
            // must not be reordered.
            sidDetails = new SidDetails();
            try
            {
                byte[] arrBytes;
                // Read access only; the using closes the file when a header read throws.
                using var fs = new FileStream(sFullpath, FileMode.Open, FileAccess.Read);
                BinaryReader br = new BinaryReader(fs, Encoding.Default);
                arrBytes = br.ReadBytes(4);

                // Get the version
                if (arrBytes[0] == 82)
                {
                    sidDetails.Sidversion = "RSID";
                }
                else if (arrBytes[0] == 80)
                {
                    sidDetails.Sidversion = "PSID";
                }

                // Get the version number
                arrBytes = br.ReadBytes(2);
                // Header words are big-endian. Only the second (low) byte is used here and in the
                // counts below.
                sidDetails.Versionnumber = Convert.ToString(arrBytes[1]);

                // Get the data offset
                arrBytes = br.ReadBytes(2);
                // E.g. a low byte of 0x7C gives "$007C".
                sidDetails.dataOffset = "$00" + arrBytes[1].ToString("X2");

                // Get the load address
                arrBytes = br.ReadBytes(2);
                // The high byte comes first, e.g. 0x10 0x00 gives "$1000".
                sidDetails.loadAdress = Hex2String(arrBytes[0], arrBytes[1]);

                // Get the Init address
                arrBytes = br.ReadBytes(2);
                sidDetails.initAdress = Hex2String(arrBytes[0], arrBytes[1]);

                // Get the Play address
                arrBytes = br.ReadBytes(2);
                sidDetails.playAdress = Hex2String(arrBytes[0], arrBytes[1]);

                // Get the number of subsongs
                arrBytes = br.ReadBytes(2);
                sidDetails.Subsongs = arrBytes[1];

                // Get the number of the Start song
                arrBytes = br.ReadBytes(2);
                sidDetails.Startsong = arrBytes[1];
                sidDetails.Currentsong = sidDetails.Startsong;
                // The sub song starts at the header's start song and indexes the playtime array
                // 1-based.
                iCurrentSong = sidDetails.Currentsong;

                // Ignore Speed bits
                arrBytes = br.ReadBytes(4);

                // Get the Title
                sidDetails.Title = new string(br.ReadChars(31)).Replace("\0", String.Empty);

                // skip the last byte of the field
                br.ReadChar();

                // Get the Author
                sidDetails.Author = new string(br.ReadChars(31)).Replace("\0", String.Empty);

                // skip the last byte of the field
                br.ReadChar();

                // Get the Released year
                sidDetails.Released = new string(br.ReadChars(31)).Replace("\0", String.Empty);

                // skip the last byte of the field
                br.ReadChar();

                // Get next two bytes and store as string in a variable to get the PAL/NTSC bits
                string chip= "";
                // Reset so options from an earlier load are not kept.
                sViceoptions = "";
                chip = IntToBinString(br.ReadByte());
                // The flags word is big-endian. The first read is discarded and only the low byte
                // is kept. Substring(12,2) is bits 3-2: 01 PAL, 10 NTSC, 11 both, 00 unknown. E.g.
                // 0x14 gives "0000000000010100", so PAL.
                chip = IntToBinString(br.ReadByte());

                // Find if sid is PAL or NTSC
                if (chip.Substring(12, 2) == "00")
                {
                    sidDetails.SIDClockspeed = "<?>";
                }
                else if (chip.Substring(12, 2) == "01")
                {
                    sidDetails.SIDClockspeed = "PAL";
                    sViceoptions = "-pal";
                }
                else if (chip.Substring(12, 2) == "10")
                {
                    sidDetails.SIDClockspeed = "NTSC";
                    sViceoptions = "-ntsc";
                }
                else
                {
                    sidDetails.SIDClockspeed = "PAL &NTSC";
                }

                // Substring(10,2) is bits 5-4: 01 or 00 gives 6581, 10 gives 8580, 11 gives Any.
                // With 0x14 this is "01".
                if (chip.Substring(10, 2) == "00")
                {
                    sidDetails.SIDChip = "6581";
                }
                else if (chip.Substring(10, 2) == "01")
                {
                    sidDetails.SIDChip = "6581";
                    // Only "01" adds a Vice model option. "00" also shows 6581 but adds nothing.
                    sViceoptions += " -sidmodel 0";

                }
                else if (chip.Substring(10, 2) == "10")
                {
                    sidDetails.SIDChip = "8580";

                }
                else
                {
                    sidDetails.SIDChip = "Any";

                }

                // Get the start page
                arrBytes = br.ReadBytes(1);
                // The start page is shown as a high byte, e.g. 0x04 gives "$0400". The page count
                // is shown as a low byte, e.g. 0x20 gives "$0020".
                sidDetails.startPage = Hex2String(arrBytes[0], 0);

                // Get the number of used pages from the start page
                arrBytes = br.ReadBytes(1);
                sidDetails.pageLength = Hex2String(0, arrBytes[0]);

                // The reader and stream are closed here, and GetHashFromSid then reads the whole
                // file again.
                br.Close();
                fs.Close();

                // The hash must be taken over the whole file so it matches the Songlengths key.
                // GetPlayTime needs it set first.
                sidDetails.Md5 = this.GetHashFromSid(sFullpath);
                this.GetPlayTime();
            }
            catch (Exception e)
            {
                // On error, the details filled in so far are still returned.
                UiTools.ShowErrorBox(e.Message);
            }
            return sidDetails;
        }

        /// <summary>
        /// Gets MD5 hash of Sid to supply to the dictionary
        /// </summary>
        /// <param name="Filepath"></param>
        /// <returns></returns>
        public string GetHashFromSid(string Filepath)
        {

            // Returns null for a missing file. GetPlayTime then falls back to the default play
            // time.
            if (!File.Exists(Filepath))
            {
                MessageBox.Show("Not found: " + Filepath);
                return null;
            }
            byte[] bytes = File.ReadAllBytes(Filepath);
            byte[] hash = MD5.Create().ComputeHash(bytes);
            string hashString = "";
            foreach (var b in hash)
            {
                // Lowercase two-digit hex per byte, giving 32 characters to match the dictionary
                // keys.
                hashString += b.ToString("x2");
            }
            return hashString;
        }

        /// <summary>
        /// Passes the essential information to the SidPlayer class, and starts song
        /// </summary>
        public void StartPlaying()
        {
            // Play time and options are re-read each time, since the sub song or the settings may
            // have changed since loading.
            if (new FileInfo(sFullpath).Exists)
            {
                this.GetPlayTime();

                // Update the options from form 
                opts = frmOptions.GetOptions();

                // Start the Sid
                ThePlayer.Play(opts, sPlayer, sFullpath, iCurrentSong);
            }

            else
                UiTools.ShowErrorBox("Could not find Sid");
        }

        /// <summary>
        /// Kills the player
        /// </summary>

        public void KillPlayer()
        {
            ThePlayer.Kill();
            
        }

        /// <summary>
        /// Exits the Sid player
        /// </summary>
        /// <returns></returns>
        public bool StopPlaying()
        {
            return ThePlayer.Stop();
        }
    }
}
