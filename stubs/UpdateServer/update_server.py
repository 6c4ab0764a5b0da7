#!/usr/bin/env python3
"""Stand-in for the vendor's update server (www.vendor.example), which can't be had here.

Serves a folder over HTTP on this machine, as the vendor's site serves products/ST6/version.txt
("name:version") to AutoUpdateChk (008). /etc/hosts points vendor.example and
www.vendor.example at 127.0.0.1.

    python3 update_server.py [FOLDER [PORT]]      (defaults: www beside this file, port 80)
"""
import functools, http.server, os, sys

folder = sys.argv[1] if len(sys.argv) > 1 else os.path.join(os.path.dirname(os.path.abspath(__file__)), "www")
port = int(sys.argv[2]) if len(sys.argv) > 2 else 80
handler = functools.partial(http.server.SimpleHTTPRequestHandler, directory=folder)
http.server.ThreadingHTTPServer(("127.0.0.1", port), handler).serve_forever()
