#!/bin/sh
# Stand-in for the upload server upload.bpm-share.example, to which the Pacemaker import sends its
# CSV: Debian's pyftpdlib on 127.0.0.1 port 21, with the user and password of the program's
# App.config, writable, over the folder given (default ftp-root), which holds www/share/Upload.
root=${1:-ftp-root}
mkdir -p "$root/www/share/Upload"
exec /usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 21 -w -d "$root" -u ftp-user -P YOUR_FTP_PASSWORD
