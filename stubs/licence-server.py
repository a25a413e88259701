#!/usr/bin/env python3
# Stand-in for the MireTec licence server (activation): it answers every code with a refusal, so no
# activation ever succeeds. It listens on this machine only.
# Usage: python3 stubs/licence-server.py [PORT]   (default 8765, the address in cSettings.LicenceServer)
import sys
from http.server import BaseHTTPRequestHandler, HTTPServer


class Refuse(BaseHTTPRequestHandler):
    def do_POST(self):
        code = self.rfile.read(int(self.headers.get("Content-Length", 0))).decode("utf-8", "replace")
        answer = ("INVALID The code %s is not valid." % code).encode("utf-8")
        self.send_response(200)
        self.send_header("Content-Type", "text/plain; charset=utf-8")
        self.send_header("Content-Length", str(len(answer)))
        self.end_headers()
        self.wfile.write(answer)


HTTPServer(("127.0.0.1", int(sys.argv[1]) if len(sys.argv) > 1 else 8765), Refuse).serve_forever()
