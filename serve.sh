#!/usr/bin/env bash
# Serves the site whose root is $1 (default: this folder) on 127.0.0.1:$2 (default 8080) until stopped:
# nginx (nginx.conf) in front of fastcgi-mono-server4 on port $2 + 1000. Creates the root's
# App_Data/CAS.db from App_Data/Schema.sql when it is missing. run.sh builds first, then calls this.
set -eu
here=$(cd "$(dirname "$0")" && pwd)
root=${1:-$here}
port=${2:-8080}
mkdir -p "$root/App_Data"
[ -f "$root/App_Data/CAS.db" ] || sqlite3 "$root/App_Data/CAS.db" < "$here/App_Data/Schema.sql"
run=$(mktemp -d)
mkdir -m 1777 "$run/tmp"
chmod 755 "$run"  # nginx workers may run as another user, and keep large bodies in tmp
ln -s "$root" "$run/site"
sed -e "s/:8080;/:$port;/" -e "s/:9080;/:$((port + 1000));/" "$here/nginx.conf" > "$run/nginx.conf"
trap 'kill $(jobs -p) 2>/dev/null; wait; rm -rf "$run"' EXIT
trap 'exit 0' INT TERM
fastcgi-mono-server4 --applications=/:"$root" --socket=tcp:127.0.0.1:$((port + 1000)) &
nginx -p "$run" -c "$run/nginx.conf" &
wait
