#!/usr/bin/env bash
# Runs OblaLor against the stand-in for the agency's web services and FTP upload hosts
# (stubs/AgencyServer). Builds nothing: build src/OblaLor.vbproj and stubs/AgencyServer first.
# Starts the stand-in on free 127.0.0.1 ports, saves the upload-host settings (PrimaryUploadHost,
# BackupUploadHost) as 127.0.0.1:<ftp port> in Mono's registry, runs the program with http_proxy
# pointing at the stand-in, and stops the stand-in when the program exits.
# Uploads land in $OBLALOR_UPLOADS (default: a new temporary folder). Extra arguments go to the server
# (e.g. --refuse /incoming to make the primary upload host refuse).
set -euo pipefail
root="$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)"
server="$root/stubs/AgencyServer/bin/Debug/net48/AgencyServer.exe"
program="$root/src/bin/Debug/net48/OblaLor.exe"
for f in "$server" "$program"; do
  [ -f "$f" ] || { echo "missing $f: build it first (dotnet build)" >&2; exit 1; }
done
export MONO_IOMAP=all
uploads="${OBLALOR_UPLOADS:-$(mktemp -d -t oblalor-uploads.XXXXXX)}"
ports="$(mktemp -t oblalor-ports.XXXXXX)"
log="$(mktemp -t oblalor-agencyserver.XXXXXX.log)"
mono "$server" --http-port 0 --ftp-port 0 --ftp-dir "$uploads" --parent-pid $$ "$@" >"$ports" 2>"$log" &
server_pid=$!
trap 'kill "$server_pid" 2>/dev/null || true; rm -f "$ports"' EXIT
for _ in $(seq 100); do
  grep -q '^FTP ' "$ports" && break
  kill -0 "$server_pid" 2>/dev/null || { echo "AgencyServer did not start:" >&2; cat "$log" >&2; exit 1; }
  sleep 0.1
done
http_port="$(awk '$1=="HTTP"{print $2}' "$ports")"
ftp_port="$(awk '$1=="FTP"{print $2}' "$ports")"
[ -n "$ftp_port" ] || { echo "AgencyServer gave no ports" >&2; exit 1; }
mono "$server" --save-setting PrimaryUploadHost "127.0.0.1:$ftp_port"
mono "$server" --save-setting BackupUploadHost "127.0.0.1:$ftp_port"
echo "Stand-in: HTTP proxy 127.0.0.1:$http_port, FTP 127.0.0.1:$ftp_port, uploads in $uploads, log $log" >&2
run=(env http_proxy="http://127.0.0.1:$http_port" mono "$program")
if [ -z "${DISPLAY:-}" ]; then run=(xvfb-run -a "${run[@]}"); fi
"${run[@]}"
