#!/bin/bash
# Starts the stand-in for the LDAP directory: Debian's slapd on ldaps://127.0.0.1:PORT (13890
# unless given), with slapd.conf and the users of directory.ldif (loaded once with slapadd), its
# data under stubs/run/ (git-ignored). Its certificate, for the names 127.0.0.1 and localhost, is
# signed by a CA of its own, made once with openssl, which is put in the trust store that Mono's
# TLS reads for this user. Does nothing if the port already answers.
set -euo pipefail
HERE="$(cd "$(dirname "$0")" && pwd)"
RUN="$(dirname "$HERE")/run"
PORT="${1:-13890}"
if (exec 3<>"/dev/tcp/127.0.0.1/$PORT") 2>/dev/null; then exit 0; fi
mkdir -p "$RUN/ldap-data"
sed "s|@RUN@|$RUN|g" "$HERE/slapd.conf" > "$RUN/slapd.conf"
TLS="$RUN/tls"
if [ ! -e "$TLS/server.crt" ]; then
    mkdir -p "$TLS"
    openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=Fitclient stand-in CA" \
        -addext "basicConstraints=critical,CA:TRUE" -addext "keyUsage=critical,keyCertSign,cRLSign" \
        -keyout "$TLS/ca.key" -out "$TLS/ca.crt" 2>/dev/null
    openssl req -newkey rsa:2048 -nodes -subj "/CN=127.0.0.1" -keyout "$TLS/server.key" -out "$TLS/server.csr" 2>/dev/null
    printf 'basicConstraints=CA:FALSE\nextendedKeyUsage=serverAuth\nsubjectAltName=DNS:127.0.0.1,IP:127.0.0.1,DNS:localhost\n' > "$TLS/server.ext"
    openssl x509 -req -days 3650 -in "$TLS/server.csr" -CA "$TLS/ca.crt" -CAkey "$TLS/ca.key" -CAcreateserial \
        -extfile "$TLS/server.ext" -out "$TLS/server.crt" 2>/dev/null
fi
if [ ! -e "$RUN/ldap-data/data.mdb" ]; then
    slapadd -f "$RUN/slapd.conf" -l "$HERE/directory.ldif"
fi
TRUST="${XDG_CONFIG_HOME:-$HOME/.config}/.mono/new-certs/Trust"
mkdir -p "$TRUST"
cp "$TLS/ca.crt" "$TRUST/$(openssl x509 -in "$TLS/ca.crt" -noout -subject_hash).0"
slapd -f "$RUN/slapd.conf" -h "ldaps://127.0.0.1:$PORT/"
