#!/usr/bin/env python3
"""Stand-in for the editor's update server, which cannot be had here.

Help > Check for Updates downloads update.dat (and then opens publish.htm) from the fixed
address http://www.updates.example/populous/ai/downloads/scripter/. Point that host at this
machine with the /etc/hosts line "127.0.0.1 www.updates.example", then run

    python3 stubs/update_server.py [FOLDER] [PORT]

to serve the files of FOLDER (default stubs/updates) under that path on 127.0.0.1:PORT
(default 80). Any other path answers 404.
"""
import functools
import http.server
import os
import sys

PREFIX = "/populous/ai/downloads/scripter/"


class Handler(http.server.SimpleHTTPRequestHandler):
    def translate_path(self, path):
        path = path.split("?", 1)[0].split("#", 1)[0]
        if not path.startswith(PREFIX) or "/" in path[len(PREFIX):]:
            return os.path.join(self.directory, ".not-served")
        return os.path.join(self.directory, path[len(PREFIX):])


def main():
    folder = sys.argv[1] if len(sys.argv) > 1 else os.path.join(os.path.dirname(os.path.abspath(__file__)), "updates")
    port = int(sys.argv[2]) if len(sys.argv) > 2 else 80
    server = http.server.ThreadingHTTPServer(("127.0.0.1", port), functools.partial(Handler, directory=folder))
    server.serve_forever()


if __name__ == "__main__":
    main()
