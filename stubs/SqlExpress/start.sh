#!/bin/bash
# Stand-in for the SQL Server Express instance .\SQLEXPRESS: builds and starts the TDS stand-in in the
# background (UDP 1434 + TCP port), after making Integrated Security possible (gss-ntlmssp and an
# NTLM user file). Prints only the export line the program and the tests need, e.g.
#   eval "$(bash stubs/SqlExpress/start.sh [state-folder] [tcp-port])"  ...  bash stubs/SqlExpress/start.sh stop
set -e
here=$(cd "$(dirname "$0")" && pwd)
run=${SQLEXPRESS_RUN:-/tmp/sqlexpress-standin}
mkdir -p "$run"
if [ "$1" = stop ]; then
  [ -f "$run/pid" ] && kill "$(cat "$run/pid")" 2>/dev/null || true
  rm -f "$run/pid"; exit 0
fi
state=${1:-$run/state}; port=${2:-14330}
if ! dpkg -s gss-ntlmssp >/dev/null 2>&1; then
  { apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq gss-ntlmssp; } >&2
fi
# gss-ntlmssp takes the first DOMAIN:USER:PASSWORD line as the client's credentials.
echo "$(hostname | tr a-z A-Z):$(id -un):x" > "$run/ntlm_users"
(cd "$here" && dotnet build -c Release -nologo -v q >&2)
if [ -f "$run/pid" ] && kill -0 "$(cat "$run/pid")" 2>/dev/null; then kill "$(cat "$run/pid")"; sleep 1; fi
nohup mono "$here/bin/Release/net48/SqlExpress.exe" "$state" "$port" >"$run/log" 2>&1 &
echo $! > "$run/pid"
for i in $(seq 50); do
  (exec 3<>/dev/tcp/127.0.0.1/"$port") 2>/dev/null && break
  kill -0 "$(cat "$run/pid")" 2>/dev/null || { cat "$run/log" >&2; exit 1; }
  sleep 0.2
done
echo "export NTLM_USER_FILE=$run/ntlm_users"
