#!/usr/bin/env python3
"""Stand-in for the vendor's update server (www.product-updates.example), which can't be had here.

It serves version.txt with the version its operator gives, on 127.0.0.1 at the given port. The
program reaches it as its HTTP proxy (http_proxy=http://127.0.0.1:PORT), so the URL in the code
stays as it is.

Usage: update_server.py PORT VERSION
"""
import sys
from http.server import BaseHTTPRequestHandler, HTTPServer


class VersionHandler(BaseHTTPRequestHandler):
    def do_GET(self):
        # Through a proxy the request names the whole URL; asked directly, only the path.
        if self.path.split("?")[0].endswith("/version.txt"):
            body = sys.argv[2].encode()
            self.send_response(200)
            self.send_header("Content-Type", "text/plain")
            self.send_header("Content-Length", str(len(body)))
            self.end_headers()
            self.wfile.write(body)
        else:
            self.send_error(404)


if __name__ == "__main__":
    if len(sys.argv) != 3:
        sys.exit(__doc__)
    HTTPServer(("127.0.0.1", int(sys.argv[1])), VersionHandler).serve_forever()
