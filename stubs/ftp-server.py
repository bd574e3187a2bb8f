#!/usr/bin/python3
"""Stand-in for the program's update server: an FTP server on 127.0.0.1:21 (Debian's
python3-pyftpdlib) for the user and password that Update_Version sends. It serves ROOT, where the
uploads land in updates-server.example/db/scan_logs and updates-server.example/db/reports.
Usage: ftp-server.py ROOT"""
import os
import sys

from pyftpdlib.authorizers import DummyAuthorizer
from pyftpdlib.handlers import FTPHandler
from pyftpdlib.servers import FTPServer

root = sys.argv[1]
for folder in ("scan_logs", "reports"):
    os.makedirs(os.path.join(root, "updates-server.example", "db", folder), exist_ok=True)
authorizer = DummyAuthorizer()
authorizer.add_user("ftpuser", "YOUR_FTP_PASSWORD", root, perm="elradfmw")
FTPHandler.authorizer = authorizer
FTPServer(("127.0.0.1", 21), FTPHandler).serve_forever()
