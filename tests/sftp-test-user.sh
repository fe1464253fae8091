#!/bin/bash
# Local test user of the 021 SFTP tests (needs root; idempotent): creates the system user "backend-sftp"
# (no home, no shell) if missing and sshd's privilege separation folder /run/sshd. With an argument, sets
# that password: the tests pass a new random one on each run, so the account is of no use outside them.
set -euo pipefail
user=backend-sftp
id "$user" >/dev/null 2>&1 || useradd --system --no-create-home --home-dir /nonexistent --shell /usr/sbin/nologin "$user"
mkdir -p -m 755 /run/sshd
if [ $# -gt 0 ]; then echo "$user:$1" | chpasswd; fi
