# Sourced by test.sh and start.sh: installs what is missing from Debian's packages, starts MariaDB
# and an X display, and builds the program, the stand-ins and the tests.
set -euo pipefail
cd "$(dirname "${BASH_SOURCE[0]}")/.."
need=""
command -v mono >/dev/null || need="$need mono-complete"
command -v Xvfb >/dev/null || need="$need xvfb"
[ -x /usr/sbin/mariadbd ] || need="$need mariadb-server"
command -v xdotool >/dev/null || need="$need xdotool"
if [ -n "$need" ]; then
  apt-get update -q && DEBIAN_FRONTEND=noninteractive apt-get install -y -q $need
fi
command -v dotnet >/dev/null || { echo "the .NET SDK (dotnet) is needed to build" >&2; exit 1; }
mysqladmin ping --silent 2>/dev/null || service mariadb start
export DISPLAY="${DISPLAY:-:99}"
if [ ! -e "/tmp/.X11-unix/X${DISPLAY#:}" ]; then
  (Xvfb "$DISPLAY" -screen 0 1280x1024x24 >/dev/null 2>&1 &)
  for _ in $(seq 50); do [ -e "/tmp/.X11-unix/X${DISPLAY#:}" ] && break; sleep 0.1; done
fi
dotnet build tests/SQLDigger.Tests.vbproj -nologo -v q
