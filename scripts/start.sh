#!/usr/bin/env bash
# Starts SQLDigger with what it needs: MariaDB, an X display (DISPLAY, else :99 under Xvfb) and the
# version service stand-in, which tells of version NEWEST (default: this version, 2.0.0).
source "$(dirname "$0")/setup.sh"
if ! pgrep -f VersionService.exe >/dev/null; then
  (mono stubs/VersionService/bin/Debug/net48/VersionService.exe "${NEWEST:-2.0.0}" \
    "http://downloads.example/sqldigger" "http://shop.example/sqldigger" >/dev/null 2>&1 &)
fi
exec mono src/bin/Debug/net48/SQLDigger.exe
