#!/bin/sh
# Stand-in for the update server of the online version check: serves the files of DIR
# (ver.txt, telechargement.txt) over plain HTTP on 127.0.0.1:PORT.
# Usage: stubs/update-server.sh PORT DIR
exec python3 -m http.server "$1" --bind 127.0.0.1 --directory "$2"
