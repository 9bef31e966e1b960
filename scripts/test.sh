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
export WINDIR="$PWD/run/windows" HOME="$PWD/run/home" MONO_IOMAP=all MONO_PATH="$PWD/out"
# One runner a test class, on a fresh database, so that a class whose process dies fails alone (counted as one
# failed test) and no class sees the rows another left.
rm -f run/tests-*.xml
for class in $(sed -n 's/^Public Class \([A-Za-z]*Tests\)\b.*/\1/p' tests/*.vb); do
  bash scripts/services.sh reset
  (cd out && timeout 900 mono "$RUNNER" Suite.Tests.dll -parallel none -noshadow -class "Suite.Tests.$class" \
    -xml "../run/tests-$class.xml" "$@") || [ -s "run/tests-$class.xml" ] || echo "$class: the test run ended without a result"
done
python3 - tests/*.vb <<'PY'
import glob, re, sys, xml.etree.ElementTree as ET
classes = [m for f in sys.argv[1:] for m in re.findall(r'^Public Class (\w+Tests)\b', open(f, encoding='utf-8-sig').read(), re.M)]
passed = failed = 0
for c in classes:
    try:
        a = ET.parse(f'run/tests-{c}.xml').getroot().find('assembly')
    except (OSError, ET.ParseError):
        failed += 1
        continue
    total, f, skipped, errors = (int(a.get(k, 0)) for k in ('total', 'failed', 'skipped', 'errors'))
    passed += total - f - skipped
    failed += f + errors
print(f"{passed} passed, {failed} failed")
raise SystemExit(1 if failed or not passed else 0)
PY
status=$?
kill "$XVFB"
exit $status
