#!/usr/bin/env python3
# Stand-in for the vendor's update/download web servers: serves GET http://HOST/PATH
# from <root>/HOST/PATH (root: first argument, default stubs/www) on 127.0.0.1,
# port $PRIROVEX_STUB_PORT (default 8089). Works as an HTTP proxy (absolute URL in
# the request line) and as a plain server (Host header). 404 when missing.
import os, sys
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import urlsplit, unquote

ROOT = os.path.abspath(sys.argv[1] if len(sys.argv) > 1 else
                       os.path.join(os.path.dirname(os.path.abspath(__file__)), 'www'))

class Handler(BaseHTTPRequestHandler):
    protocol_version = 'HTTP/1.1'

    def do_GET(self, body=True):
        url = urlsplit(self.path)
        host = url.hostname or (self.headers.get('Host') or '').split(':')[0]
        path = os.path.normpath(os.path.join(ROOT, host.lower(), unquote(url.path).lstrip('/')))
        if host and path.startswith(os.path.join(ROOT, host.lower()) + os.sep) and os.path.isfile(path):
            data, code = open(path, 'rb').read(), 200
        else:
            data, code = b'Not found\n', 404
        self.send_response(code)
        self.send_header('Content-Type', 'application/octet-stream' if code == 200 else 'text/plain')
        self.send_header('Content-Length', str(len(data)))
        self.end_headers()
        if body:
            self.wfile.write(data)

    def do_HEAD(self):
        self.do_GET(body=False)

    def log_message(self, fmt, *args):
        sys.stderr.write('server.py: %s\n' % (fmt % args))

port = int(os.environ.get('PRIROVEX_STUB_PORT') or 8089)
ThreadingHTTPServer(('127.0.0.1', port), Handler).serve_forever()
