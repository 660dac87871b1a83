#!/usr/bin/env python3
"""Stand-in for the playlist web service that the C# program's File > Load Top 100 asks.

It serves, on 127.0.0.1, the path /playlist.php with the list in the shape the program parses: a
JSON array whose elements are JSON strings, each an object with title, author, song, subsongs,
playtimeinsecs, filename and path. The list holds up to 100 tunes of a local collection
(stubs/C64Music unless --root names another), read from their PSID/RSID headers and from
DOCUMENTS/Songlengths.md5.

    python3 stubs/playlist-service.py [--port 8642] [--root stubs/C64Music]
"""
import argparse
import json
import os
from http.server import BaseHTTPRequestHandler, HTTPServer


def seconds(time):
    minutes, secs = time.split("(")[0].split(":")
    return int(minutes) * 60 + int(float(secs))


def song_lengths(root):
    """Maps "/folder/file.sid" to its list of subsong lengths in seconds."""
    lengths, tune = {}, None
    with open(os.path.join(root, "DOCUMENTS", "Songlengths.md5"), encoding="latin-1") as md5_file:
        for line in md5_file:
            line = line.strip()
            if line.startswith("; /"):
                tune = line[2:]
            elif tune and "=" in line:
                lengths[tune] = [seconds(t) for t in line.split("=", 1)[1].split()]
                tune = None
    return lengths


def tunes(root):
    lengths = song_lengths(root)
    for folder, _, files in sorted(os.walk(root)):
        for name in sorted(f for f in files if f.lower().endswith(".sid")):
            with open(os.path.join(folder, name), "rb") as sid:
                header = sid.read(0x76)
            if header[:4] not in (b"PSID", b"RSID"):
                continue
            relative = os.path.relpath(folder, root).split(os.sep)
            song = int.from_bytes(header[0x10:0x12], "big")
            times = lengths.get("/" + "/".join(relative + [name]), [])
            yield {
                "title": header[0x16:0x36].split(b"\0")[0].decode("latin-1"),
                "author": header[0x36:0x56].split(b"\0")[0].decode("latin-1"),
                "song": song,
                "subsongs": int.from_bytes(header[0x0E:0x10], "big"),
                "playtimeinsecs": times[song - 1] if song <= len(times) else 0,
                "filename": name,
                "path": "\\".join(relative),
            }


def main():
    parser = argparse.ArgumentParser()
    parser.add_argument("--port", type=int, default=8642)
    parser.add_argument("--root", default=os.path.join(os.path.dirname(os.path.abspath(__file__)), "C64Music"))
    args = parser.parse_args()

    class Handler(BaseHTTPRequestHandler):
        def do_GET(self):
            if self.path.split("?")[0] != "/playlist.php":
                self.send_error(404)
                return
            body = json.dumps([json.dumps(t) for t in list(tunes(args.root))[:100]]).encode()
            self.send_response(200)
            self.send_header("Content-Type", "application/json")
            self.send_header("Content-Length", str(len(body)))
            self.end_headers()
            self.wfile.write(body)

    HTTPServer(("127.0.0.1", args.port), Handler).serve_forever()


if __name__ == "__main__":
    main()
