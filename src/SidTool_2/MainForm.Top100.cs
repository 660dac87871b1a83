/*
 * Downloads the Top 100 list from the configured URL and rebuilds the PlayList view from it. The
 * response is a JSON array whose elements are JSON text themselves. Each element is parsed into a
 * row holding title, author, song/subsongs, the play time as m:ss, filename and path.
 */
using System;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Net;
using System.Text;
using System.Web.Script.Serialization;
using System.Windows.Forms;

namespace SidTool_2
{
	public partial class MainForm : Form
	{
		private void LoadTop100FromSidtooldeToolStripMenuItem_Click(object sender, EventArgs e)
		{
			string response;
			// The request runs synchronously and any network error is not caught here, so the
			// existing playlist is cleared only after a successful download.
			HttpWebRequest request = WebRequest.CreateHttp(Properties.Settings.Default.Top100Url);
			using (HttpWebResponse webResponse = (HttpWebResponse)request.GetResponse())
			{
				using (StreamReader reader = new StreamReader(webResponse.GetResponseStream()))
				{
					response = reader.ReadToEnd();
				}
			}

			PlayList.Items.Clear();
			PlayList.View = View.Details;

			var json_serializer = new JavaScriptSerializer();

			dynamic obj = json_serializer.DeserializeObject(response);

			for (int i = 0; i < obj.Length; i++)
			{
				// A failing entry is skipped and the loop goes on with the next one.
				try
				{
					dynamic playlistItem = json_serializer.Deserialize<dynamic>(Encoding.UTF8.GetString(Encoding.Default.GetBytes(obj[i])));

					ListViewItem newItem = PlayList.Items.Add(playlistItem["title"]);
					newItem.SubItems.Add(playlistItem["author"]);
					newItem.SubItems.Add(playlistItem["song"] + " / " + playlistItem["subsongs"]);
					
					// Format Song time
					string minutes = Convert.ToString(Convert.ToInt16(Math.Floor(Convert.ToDouble(playlistItem["playtimeinsecs"]) / 60)));
					string seconds = Convert.ToString(Convert.ToInt16(Convert.ToDouble(playlistItem["playtimeinsecs"]) % 60));
					// For example, 125 seconds gives "2" and "5", padded to "2:05".
					if (seconds.Length == 1) seconds = "0" + seconds;
					newItem.SubItems.Add(minutes + ":" + seconds);



					newItem.SubItems.Add(playlistItem["filename"]);
					newItem.SubItems.Add(playlistItem["path"]);



				}
				catch { }
			}

			UpdateV22Playlist();
			SetStatusText("Imported from playlists.example");

		}
	}
}
