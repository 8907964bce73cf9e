#!/usr/bin/env python3
# Stands in for OKAdmin's update web site (setting OKAdminUpdateServerName, code default
# http://updates.example/okadminupdate/): serves the files of one folder over HTTP on 127.0.0.1 --
# sugaVersion.txt, sugaFiles.zip, OKNetAdminVersion.txt, OKNetAdminSetup.exe (OKAdmin's MainForm
# through MELNOLIA's HtmlUpdate.Download).
#   python3 stubs/UpdateSite/update_site.py --port 8531 --root <folder>
# make_sample.py writes a sample folder for tries.
import argparse
import functools
import http.server

parser = argparse.ArgumentParser()
parser.add_argument("--port", type=int, default=8531)
parser.add_argument("--root", required=True)
args = parser.parse_args()
handler = functools.partial(http.server.SimpleHTTPRequestHandler, directory=args.root)
server = http.server.ThreadingHTTPServer(("127.0.0.1", args.port), handler)
print(f"update site stand-in on http://127.0.0.1:{server.server_port}/ serving {args.root}", flush=True)
server.serve_forever()
