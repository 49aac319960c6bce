#!/bin/bash
# Starts the stand-in for the LDAP directory: Debian's slapd on 127.0.0.1:PORT (13890 unless
# given), with slapd.conf and the users of directory.ldif (loaded once with slapadd), its data
# under stubs/run/ (git-ignored). Does nothing if the port already answers.
set -euo pipefail
HERE="$(cd "$(dirname "$0")" && pwd)"
RUN="$(dirname "$HERE")/run"
PORT="${1:-13890}"
if (exec 3<>"/dev/tcp/127.0.0.1/$PORT") 2>/dev/null; then exit 0; fi
mkdir -p "$RUN/ldap-data"
sed "s|@RUN@|$RUN|g" "$HERE/slapd.conf" > "$RUN/slapd.conf"
if [ ! -e "$RUN/ldap-data/data.mdb" ]; then
    slapadd -f "$RUN/slapd.conf" -l "$HERE/directory.ldif"
fi
slapd -f "$RUN/slapd.conf" -h "ldap://127.0.0.1:$PORT/"
