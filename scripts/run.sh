#!/usr/bin/env bash
# Starts one program of the suite under Mono with the settings folders of the run:
#   scripts/run.sh <ADMIN|Query|NSI|TUNING|VELVATIX> [args]     (start scripts/services.sh start first)
# WINDIR=run/windows (SELNEZO.INI), HOME=run/home (SELNEZO.SET); its own Xvfb when there is no DISPLAY.
ROOT="$(cd "$(dirname "$0")/.." && pwd)"
# The programs expect Russian regional settings (decimal comma, dd.MM.yyyy), as on the machines they were written for.
export WINDIR="$ROOT/run/windows" HOME="$ROOT/run/home" MONO_IOMAP=all LANG=ru_RU.UTF-8
# The main program starts the others as "<folder>\Query.exe": Mono takes the folder above as their application base,
# so their libraries (System.Resources.Extensions and what it needs) are looked up in out/ by MONO_PATH.
export MONO_PATH="$ROOT/out"
mkdir -p "$WINDIR" "$HOME"
if [ -z "$DISPLAY" ]; then
  # Our own Xvfb on the first free display, kept for the next run (run/xvfb.pid, run/xvfb.display).
  if ! { [ -f "$ROOT/run/xvfb.pid" ] && kill -0 "$(cat "$ROOT/run/xvfb.pid")" 2>/dev/null; }; then
    rm -f "$ROOT/run/xvfb.display"
    setsid Xvfb -displayfd 3 -screen 0 1280x1024x24 -nolisten tcp 3>"$ROOT/run/xvfb.display" 2>"$ROOT/run/xvfb.log" &
    echo $! >"$ROOT/run/xvfb.pid"
    for _ in $(seq 1 50); do [ -s "$ROOT/run/xvfb.display" ] && break; sleep 0.1; done
  fi
  export DISPLAY=":$(cat "$ROOT/run/xvfb.display")"
fi
program="$1"
shift
exec mono "$ROOT/out/$program.exe" "$@"
