#!/bin/bash
# Starts the sign-in's stand-ins in the background, each only if its port does not answer yet:
# the SQL Server stand-in (SqlServerStandIn, on 127.0.0.1:14330, data made from
# SqlServerStandIn/pwd-db.sql into run/pwd.db when missing) and the LDAP directory stand-in
# (slapd on 127.0.0.1:13890, ldap/start-slapd.sh). Waits until both ports answer.
set -euo pipefail
HERE="$(cd "$(dirname "$0")" && pwd)"
RUN="$HERE/run"
SQL_PORT=14330
LDAP_PORT=13890
answers() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
mkdir -p "$RUN"

if ! answers $SQL_PORT; then
    dotnet build -nologo -v q "$HERE/SqlServerStandIn/SqlServerStandIn.csproj"
    # A copy of its own, so that later builds don't write over the running program.
    rm -rf "$RUN/sqlserver" && cp -r "$HERE/SqlServerStandIn/bin/Debug" "$RUN/sqlserver"
    nohup mono "$RUN/sqlserver/SqlServerStandIn.exe" $SQL_PORT "$RUN/pwd.db" \
        "$HERE/SqlServerStandIn/pwd-db.sql" > "$RUN/sqlserver.log" 2>&1 &
fi
"$HERE/ldap/start-slapd.sh" $LDAP_PORT

for port in $SQL_PORT $LDAP_PORT; do
    for i in $(seq 1 60); do
        if answers $port; then break; fi
        if [ "$i" = 60 ]; then echo "nothing answers on 127.0.0.1:$port" >&2; exit 1; fi
        sleep 0.5
    done
done
echo "sign-in stand-ins: SQL Server on 127.0.0.1:$SQL_PORT, LDAP on 127.0.0.1:$LDAP_PORT"
