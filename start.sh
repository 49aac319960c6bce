#!/bin/bash
# Starts Fitclient with what it needs on this machine: PostgreSQL with the program's database, the
# sign-in's stand-ins, a local mail receiver for the mails the editor sends, then the program.
# It needs an X display (DISPLAY), e.g. xvfb-run -a ./start.sh on a machine without one.
set -euo pipefail
cd "$(dirname "$0")"
Quadaren.FIT.Fitclient.Data.SQL/Schema/create-database.sh fitclient
stubs/start-signin.sh
if ! (exec 3<>/dev/tcp/127.0.0.1/2525) 2>/dev/null; then
    nohup python3 -m smtpd -n -c DebuggingServer 127.0.0.1:2525 > stubs/run/mail.log 2>&1 &
fi
dotnet build -nologo -v q Fitclient.sln
MONO_IOMAP=all exec mono Quadaren.FIT.Fitclient.Gui/bin/Debug/QuadarenFITFitclientGui.exe
