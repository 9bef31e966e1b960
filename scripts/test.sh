#!/usr/bin/env bash
# Builds the suite and runs its tests under Mono and Xvfb, against the stand-ins (scripts/services.sh).
set -u
cd "$(dirname "$0")/.."
dotnet build Suite.slnx -v q -nologo || exit 1
bash scripts/services.sh start || exit 1
# A display of the run's own, so that no other X session answers or closes its windows.
n=97; while [ -e /tmp/.X11-unix/X$n ] || [ -e /tmp/.X$n-lock ]; do n=$((n + 1)); done
Xvfb :$n -screen 0 1280x1024x24 >/dev/null 2>&1 &
XVFB=$!
export DISPLAY=:$n
sleep 1
# The runner, with one setting more: a form's finalizer that fails under Mono's GDI+ must not end the whole run.
mkdir -p run/xunit
cp "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/* run/xunit/
sed -i 's|<runtime>|<runtime><legacyUnhandledExceptionPolicy enabled="1"/>|' run/xunit/xunit.console.exe.config
RUNNER="$PWD/run/xunit/xunit.console.exe"
export WINDIR="$PWD/run/windows" HOME="$PWD/run/home" MONO_IOMAP=all
(cd out && timeout 3000 mono "$RUNNER" Suite.Tests.dll -parallel none -noshadow -xml ../run/tests.xml "$@")
python3 - <<'PY'
import xml.etree.ElementTree as ET
a = ET.parse('run/tests.xml').getroot().find('assembly')
total, failed, skipped, errors = (int(a.get(k, 0)) for k in ('total', 'failed', 'skipped', 'errors'))
print(f"{total - failed - skipped} passed, {failed + errors} failed")
raise SystemExit(1 if failed + errors or not total else 0)
PY
status=$?
kill "$XVFB"
exit $status
